''' <summary>
''' Reads and maintains check-list definitions stored in MySQL. A check list belongs to an asunto,
''' chapters belong to a check list, lines belong to a chapter, and possible answers belong to a
''' line; rows are hidden once fecha_eliminar is set. Each Get method opens its own Conexion, fills
''' a class-level DataTable whose columns are aliased nombre and codigo, closes the connection and
''' returns that same table, which CargarCombobox can bind to a ComboBox. The Insert methods take an
''' accion code (1 create, 2 replace, 3 soft-delete) and stamp audit columns with _auth_id, while
''' the filter methods read table and column names from configuration rows and build second queries
''' from them.
''' </summary>
Public Class Consultas_check_list

    ''' <summary>
    ''' Each Get method clears and refills one of these shared instances instead of creating a new
    ''' table. A table already returned and bound to a control therefore has its rows replaced by
    ''' the next call to the same method.
    ''' </summary>
    Dim todosasuntos As New DataTable
    Dim todosChecklist As New DataTable
    Dim todosReferencias As New DataTable
    Dim todosCapitulos, todosLineas, todosRespuestas As New DataTable
    ''' <summary>
    ''' The two Definido tables are set to Nothing when a filter's configuration row is incomplete.
    ''' The next complete call creates a fresh DataTable, so callers must handle a Nothing result.
    ''' </summary>
    Dim todosFiltroInferior, todosFiltroInferiorDefinido As New DataTable
    Dim todosFiltroSuperior, todosFiltroSuperiorDefinido As New DataTable
    Dim todoschecklistPersonalizados As New DataTable
    Dim todosUnion As New DataTable
    ''' <summary>
    ''' These hold the latest result of ExisteCheck_list, ExisteCheck_list_valor and CargarCombobox,
    ''' and every call overwrites them.
    ''' </summary>
    Dim existe As Boolean
    Dim existe_valor As Integer
    Dim ultimo_valor_tb As Integer
    ''' <summary>
    ''' _auth_id is concatenated unquoted into every insert and update as the employee id of the
    ''' audit columns, so it has to be numeric text for the SQL to be valid.
    ''' </summary>
    Public _auth_id As String
    Public _permisos As ArrayList
    ''' <summary>
    ''' asunto is read by GetFiltroSuperiorDefinido to restrict the referenced table to the current
    ''' asunto.
    ''' </summary>
    Public asunto, id_cliente, _obra_generica As Integer

    ''' <summary>
    ''' String arguments are assigned to Integer fields through implicit conversion, so a
    ''' non-numeric asunto, id_cliente or obra_generica throws InvalidCastException here. Me. is
    ''' required because the parameters shadow the fields of the same name.
    ''' </summary>
    Public Sub New(asunto As String, _auth_id As String, id_cliente As String, obra_generica As String)
        Me.asunto = asunto
        Me._auth_id = _auth_id
        Me.id_cliente = id_cliente
        Me._obra_generica = obra_generica
    End Sub

    ''' <summary>
    ''' Doubles backslashes and single quotes so the text can sit inside a '...' literal; for
    ''' example it's becomes it''s. Nothing is returned unchanged, and concatenating Nothing then
    ''' yields an empty literal.
    ''' </summary>
    Private Function TextoSql(valor As String) As String
        If valor Is Nothing Then Return valor
        Return valor.Replace("\", "\\").Replace("'", "''")
    End Function

    Private Function ParametrosLista(cmd As MySqlConnector.MySqlCommand, prefijo As String, listado As String) As String
        Dim nombres As New List(Of String)
        If listado IsNot Nothing Then
            For Each valor As String In listado.Split(","c)
                Dim v As String = valor.Trim().Trim("'"c)
                If v = "" Then Continue For
                Dim nombre As String = "@" & prefijo & nombres.Count
                cmd.Parameters.AddWithValue(nombre, v)
                nombres.Add(nombre)
            Next
        End If
        ' With no usable items the result is NULL, giving IN (NULL), which matches no row instead
        ' of producing the invalid SQL IN ().
        If nombres.Count = 0 Then Return "NULL"
        Return String.Join(", ", nombres)
    End Function

    ''' <summary>
    ''' Returns every asunto without a filter; the aliases nombre and codigo are the column names
    ''' CargarCombobox binds to.
    ''' </summary>
    Public Function GetAsunto() As DataTable
        Dim c As New Conexion()
        If c.isOpen = False Then
            c.abrirConexion()
        End If
        Dim sql As String = "SELECT asunto AS nombre, id_asunto AS codigo FROM asuntos"
        Dim mda As New MySqlConnector.MySqlDataAdapter(sql, c.conexion)
        ' Fill adds rows to whatever the table already holds, so clearing first keeps repeated
        ' calls from piling up duplicate rows.
        todosasuntos.Clear()
        mda.Fill(todosasuntos)
        c.cerrarConexion()
        Return todosasuntos
    End Function


    ''' <summary>
    ''' Lists the check lists of one asunto, with the same nombre/codigo shape as the other lookups.
    ''' </summary>
    Public Function GetCheck_list(id_asunto As Integer) As DataTable
        Dim c As New Conexion()
        If c.isOpen = False Then
            c.abrirConexion()
        End If
        Dim sql As String = "SELECT check_list AS nombre, id_check_list AS codigo FROM gstpr_chkl_check_list WHERE id_asunto = " & id_asunto
        Dim mda As New MySqlConnector.MySqlDataAdapter(sql, c.conexion)
        todosChecklist.Clear()
        mda.Fill(todosChecklist)
        c.cerrarConexion()
        Return todosChecklist
    End Function
    ''' <summary>
    ''' Returns True when at least one check list has exactly this name with a non-null id, and
    ''' False when no row matches.
    ''' </summary>
    Public Function ExisteCheck_list(check_list As String) As Boolean
        Dim c As New Conexion()
        If c.isOpen = False Then
            c.abrirConexion()
        End If
        Dim sql As String = "SELECT id_check_list FROM gstpr_chkl_check_list WHERE check_list = '" & TextoSql(check_list) & "'"
        Dim cm As MySqlConnector.MySqlDataReader = c.consulta(sql)
        ' Reset before reading, so a name that matches nothing returns False and not the previous
        ' call's result.
        existe = False
        While cm.Read()

            existe = IIf(IsDBNull(cm("id_check_list")), False, True)
        End While
        cm.Close()
        c.cerrarConexion()
        Return existe
    End Function
    ''' <summary>
    ''' Returns the reference-table id stored on a check list, or -1 when the check list does not
    ''' exist or its column is null. The parameter is untyped and is concatenated as given.
    ''' </summary>
    Public Function ExisteCheck_list_valor(id_check_list) As Integer
        Dim c As New Conexion()
        If c.isOpen = False Then
            c.abrirConexion()
        End If
        Dim sql As String = "SELECT id_tablas_referencia_chkl FROM gstpr_chkl_check_list WHERE id_check_list = " & id_check_list
        Dim cm As MySqlConnector.MySqlDataReader = c.consulta(sql)
        existe_valor = -1
        While cm.Read()

            existe_valor = IIf(IsDBNull(cm("id_tablas_referencia_chkl")), -1, cm("id_tablas_referencia_chkl"))
        End While
        cm.Close()
        c.cerrarConexion()
        Return existe_valor
    End Function
    ''' <summary>
    ''' Lists every reference table configured for check lists; its codigo values are what
    ''' GetFiltroSuperior and GetFiltroInferior take.
    ''' </summary>
    Public Function Getreferencias() As DataTable
        Dim c As New Conexion()
        If c.isOpen = False Then
            c.abrirConexion()
        End If
        Dim sql As String = "SELECT concepto AS nombre, id_tablas_referencia_chkl AS codigo FROM gstpr_chkl_tablas_referencia"
        Dim mda As New MySqlConnector.MySqlDataAdapter(sql, c.conexion)
        todosReferencias.Clear()
        mda.Fill(todosReferencias)
        c.cerrarConexion()
        Return todosReferencias
    End Function
    ''' <summary>
    ''' Only chapters whose fecha_eliminar is null are returned, so chapters soft-deleted or
    ''' replaced by Insert_Capitulo drop out of the list.
    ''' </summary>
    Public Function GetCapitulo(id_check_list As Integer) As DataTable
        Dim c As New Conexion()
        If c.isOpen = False Then
            c.abrirConexion()
        End If
        Dim sql As String = "SELECT capitulo AS nombre, id_capitulos_chkl AS codigo FROM gstpr_chkl_capitulos WHERE fecha_eliminar IS NULL AND id_check_list = " & id_check_list
        Dim mda As New MySqlConnector.MySqlDataAdapter(sql, c.conexion)
        todosCapitulos.Clear()
        mda.Fill(todosCapitulos)
        c.cerrarConexion()
        Return todosCapitulos
    End Function
    ''' <summary>
    ''' Active lines of one chapter. GetLinea, GetRespuestas and Get_Linea_tipo_respuesta all filter
    ''' on fecha_eliminar IS NULL.
    ''' </summary>
    Public Function GetLinea(id_capitulo As Integer) As DataTable
        Dim c As New Conexion()
        If c.isOpen = False Then
            c.abrirConexion()
        End If
        Dim sql As String = "SELECT descripcion AS nombre, id_lineas_chkl AS codigo FROM gstpr_chkl_lineas WHERE fecha_eliminar IS NULL AND id_capitulos_chkl = " & id_capitulo

        Dim mda As New MySqlConnector.MySqlDataAdapter(sql, c.conexion)
        todosLineas.Clear()
        mda.Fill(todosLineas)
        c.cerrarConexion()
        Return todosLineas
    End Function
    ''' <summary>
    ''' Returns the answer type of an active line. If the line is missing, deleted or has a null
    ''' type, the local Integer keeps its default and the method returns 0.
    ''' </summary>
    Public Function Get_Linea_tipo_respuesta(id_linea As Integer) As Integer
        Dim c As New Conexion()
        If c.isOpen = False Then
            c.abrirConexion()
        End If
        Dim tipo_respuesta As Integer

        Dim sql As String = "SELECT  tipo_respuesta FROM gstpr_chkl_lineas WHERE fecha_eliminar IS NULL AND id_lineas_chkl = " & id_linea
        Dim mda As New MySqlConnector.MySqlDataAdapter(sql, c.conexion)
        Dim cm As MySqlConnector.MySqlDataReader = c.consulta(sql)
        While cm.Read()
            If Not IsDBNull(cm("tipo_respuesta")) Then

                tipo_respuesta = cm("tipo_respuesta")
            End If
        End While
        cm.Close()
        c.cerrarConexion()

        Return tipo_respuesta
    End Function
    ''' <summary>
    ''' Active possible answers of one line, keyed by id_respuestas_posibles_chkl.
    ''' </summary>
    Public Function GetRespuestas(id_linea As Integer) As DataTable
        Dim c As New Conexion()
        If c.isOpen = False Then
            c.abrirConexion()
        End If
        Dim sql As String = "SELECT respuesta AS nombre, id_respuestas_posibles_chkl AS codigo FROM gstpr_chkl_respuestas_por_linea WHERE fecha_eliminar IS NULL AND id_lineas_chkl = " & id_linea
        Dim mda As New MySqlConnector.MySqlDataAdapter(sql, c.conexion)
        todosRespuestas.Clear()
        mda.Fill(todosRespuestas)
        c.cerrarConexion()
        Return todosRespuestas
    End Function
    ''' <summary>
    ''' Upper filters available for a reference table; each codigo feeds GetFiltroSuperiorDefinido.
    ''' </summary>
    Public Function GetFiltroSuperior(id_tabla_referencia As Integer) As DataTable
        Dim c As New Conexion()
        If c.isOpen = False Then
            c.abrirConexion()
        End If
        Dim sql As String = "SELECT concepto AS nombre, id_filtro_superior AS codigo FROM gstpr_chkl_filtro_superior WHERE id_tablas_referencia_chkl = " & id_tabla_referencia
        Dim mda As New MySqlConnector.MySqlDataAdapter(sql, c.conexion)
        todosFiltroSuperior.Clear()
        mda.Fill(todosFiltroSuperior)
        c.cerrarConexion()
        Return todosFiltroSuperior
    End Function

    ''' <summary>
    ''' Lower filters available for a reference table; each codigo feeds GetFiltroInferiorDefinido.
    ''' </summary>
    Public Function GetFiltroInferior(id_tabla_referencia As Integer) As DataTable
        Dim c As New Conexion()
        If c.isOpen = False Then
            c.abrirConexion()
        End If
        Dim sql As String = "SELECT concepto AS nombre, id_filtro_inferior AS codigo FROM gstpr_chkl_filtro_inferior WHERE id_tablas_referencia_chkl = " & id_tabla_referencia
        Dim mda As New MySqlConnector.MySqlDataAdapter(sql, c.conexion)
        todosFiltroInferior.Clear()
        mda.Fill(todosFiltroInferior)
        c.cerrarConexion()
        Return todosFiltroInferior
    End Function
    ''' <summary>
    ''' Two-step lookup. First it reads from the filter row which table, id column and name column
    ''' to use. Then it queries that table for rows of the current asunto that are not soft-deleted,
    ''' aliasing the columns to nombre and codigo.
    ''' </summary>
    Public Function GetFiltroSuperiorDefinido(id_filtro_superior As Integer) As DataTable
        Dim c As New Conexion()
        ' "#" marks a value that was not read or was null in the database; it is checked after the
        ' reader loop.
        Dim tabla_referencia As String = "#"
        Dim campo_id_tabla As String = "#"
        Dim campo_nombre_id As String = "#"
        If c.isOpen = False Then
            c.abrirConexion()
        End If
        Dim sql As String = "SELECT tabla_referencia, campo_id_tabla, campo_nombre_id FROM gstpr_chkl_filtro_superior WHERE id_filtro_superior = " & id_filtro_superior
        Dim cm As MySqlConnector.MySqlDataReader = c.consulta(sql)
        While cm.Read()
            tabla_referencia = IIf(IsDBNull(cm("tabla_referencia")), "#", cm("tabla_referencia"))
            campo_id_tabla = IIf(IsDBNull(cm("campo_id_tabla")), "#", cm("campo_id_tabla"))
            campo_nombre_id = IIf(IsDBNull(cm("campo_nombre_id")), "#", cm("campo_nombre_id"))
        End While
        cm.Close()

        ' If any of the three names is missing, no second query runs and Nothing is returned.
        If tabla_referencia = "#" Or campo_id_tabla = "#" Or campo_nombre_id = "#" Then
            todosFiltroSuperiorDefinido = Nothing
        Else
            ' Table and column names cannot be bound as parameters, so they are taken from the
            ' configuration row as text. The target table must have fecha_eliminar and id_asunto
            ' columns.
            sql =
               "SELECT " & campo_nombre_id & " AS nombre, " & campo_id_tabla & " AS codigo FROM " & tabla_referencia & " WHERE fecha_eliminar IS NULL AND id_asunto = " & asunto
            Dim mda As New MySqlConnector.MySqlDataAdapter(sql, c.conexion)
            ' Recreates the table if an earlier incomplete call left the field as Nothing.
            If todosFiltroSuperiorDefinido Is Nothing Then todosFiltroSuperiorDefinido = New DataTable
            todosFiltroSuperiorDefinido.Clear()
            mda.Fill(todosFiltroSuperiorDefinido)
        End If
        c.cerrarConexion()
        Return todosFiltroSuperiorDefinido
    End Function
    ''' <summary>
    ''' Builds the value list for a lower filter from configuration. It joins the reference table
    ''' with the filter row to learn the reference table, the column linking both tables
    ''' (campo_seleccionar), and the original table and column that hold the readable description.
    ''' </summary>
    Public Function GetFiltroInferiorDefinido(id_filtro_inferior As Integer) As DataTable
        Dim c As New Conexion()
        Dim id_tablas_referencia_chkl As Integer = -1
        Dim tabla_referencia As String = "#"
        Dim campo_id_tabla As String = "#"
        Dim concepto As String = "#"
        Dim campo_seleccionar As String = "#"
        Dim campo_definicion_original As String = "#"
        Dim tabla_original_campo As String = "#"
        If c.isOpen = False Then
            c.abrirConexion()
        End If

        ' The WHERE condition on f discards rows without a matching filter, so the LEFT JOIN
        ' returns only the requested filter's row.
        Dim sql As String =
                   "SELECT r.id_tablas_referencia_chkl, r.tabla_referencia, r.campo_id_tabla, f.id_filtro_inferior, f.concepto, f.campo_seleccionar, f.tabla_campo_original, f.campo_definicion_original
FROM gstpr_chkl_tablas_referencia AS r LEFT JOIN gstpr_chkl_filtro_inferior AS f ON f.id_tablas_referencia_chkl=r.id_tablas_referencia_chkl WHERE f.id_filtro_inferior = " & id_filtro_inferior
        Dim cm As MySqlConnector.MySqlDataReader = c.consulta(sql)
        While cm.Read()
            concepto = IIf(IsDBNull(cm("concepto")), "#", cm("concepto"))
            tabla_referencia = IIf(IsDBNull(cm("tabla_referencia")), "#", cm("tabla_referencia"))
            campo_id_tabla = IIf(IsDBNull(cm("campo_id_tabla")), "#", cm("campo_id_tabla"))
            campo_seleccionar = IIf(IsDBNull(cm("campo_seleccionar")), "#", cm("campo_seleccionar"))
            campo_definicion_original = IIf(IsDBNull(cm("campo_definicion_original")), "#", cm("campo_definicion_original"))
            tabla_original_campo = IIf(IsDBNull(cm("tabla_campo_original")), "#", cm("tabla_campo_original"))
        End While
        cm.Close()
        ' Only these four values are checked; tabla_original_campo and campo_definicion_original
        ' are used below as read.
        If tabla_referencia = "#" Or concepto = "#" Or campo_id_tabla = "#" Or campo_seleccionar = "#" Then
            todosFiltroInferiorDefinido = Nothing
        Else
            ' Selects the link column as codigo and the description as nombre from the original
            ' table. GROUP BY on the description yields one row per distinct description, so
            ' codigo is one of the values sharing that description.
            sql = "SELECT o." & campo_seleccionar & " as codigo, o." & campo_definicion_original & " as nombre FROM " & tabla_original_campo & " AS o LEFT JOIN " & tabla_referencia & " AS t ON t." & campo_seleccionar & "=o." & campo_seleccionar & " 
GROUP BY o." & campo_definicion_original
            Dim mda As New MySqlConnector.MySqlDataAdapter(sql, c.conexion)
            If todosFiltroInferiorDefinido Is Nothing Then todosFiltroInferiorDefinido = New DataTable
            todosFiltroInferiorDefinido.Clear()
            mda.Fill(todosFiltroInferiorDefinido)
        End If

        c.cerrarConexion()

        Return todosFiltroInferiorDefinido
    End Function
    ''' <summary>
    ''' Binds tb to cb using the nombre/codigo columns that every Get method produces, and returns
    ''' the codigo of the last row. With an empty table the loop does not run, so the previous value
    ''' of ultimo_valor_tb is returned (0 on the first call).
    ''' </summary>
    Public Function CargarCombobox(cb As ComboBox, tb As DataTable) As Integer
        Dim c As New Conexion()
        cb.DataSource = tb
        cb.DisplayMember = "nombre"
        cb.ValueMember = "codigo"
        For Each row In tb.Rows
            ' codigo is converted implicitly to Integer; a null or non-numeric codigo throws here.
            ultimo_valor_tb = row("codigo")
        Next
        Return ultimo_valor_tb


    End Function
    ''' <summary>
    ''' Creates a check list and returns its new id. On any exception it shows the error number and
    ''' description and returns 0.
    ''' </summary>
    Public Function Insert_Check_list(check_list As String, id_asunto As Integer, referencia As Integer) As Integer
        Dim id As Integer
        Dim c As New Conexion
        If c.isOpen = False Then
            c.abrirConexion()
        End If
        Try
            Dim sql As String = "INSERT INTO gstpr_chkl_check_list (check_list, id_asunto, id_tablas_referencia_chkl, empleado_crear, fecha_crear) VALUES 
('" & TextoSql(check_list) & "', " & id_asunto & ", " & referencia & ", " & _auth_id & ", Now())"
            c.manipuladorDatos(sql)
            ' The id is read right after the insert on the same open connection, before that
            ' connection is closed.
            Dim ultimo_id As Integer = c.ultimo_id("gstpr_chkl_check_list")
            id = ultimo_id
            c.cerrarConexion()
        Catch ex As Exception
            c.cerrarConexion()
            MsgBox("Error numero: " & Err.Number & " " & Err.Description)
        End Try
        Return id
    End Function
    ''' <summary>
    ''' accion 1 inserts a chapter and returns its id. accion 2 replaces a chapter, and accion 3
    ''' soft-deletes it. Only accion 1 sets id, so accions 2 and 3 return 0, and any other value
    ''' runs no statement.
    ''' </summary>
    Public Function Insert_Capitulo(accion As Integer, id_check_list As Integer, capitulo As String, id_capitulo As Integer) As Integer
        Dim id, ultimo_id As Integer
        Dim mensaje As String
        Dim c As New Conexion
        If c.isOpen = False Then
            c.abrirConexion()
        End If

        Select Case accion
            Case 1
                Try

                    Dim sql As String = "INSERT INTO gstpr_chkl_capitulos (id_check_list, capitulo, empleado_crear, fecha_crear) VALUES 
(" & id_check_list & ", '" & TextoSql(capitulo) & "', " & _auth_id & ", Now())"
                    c.manipuladorDatos(sql)

                    ultimo_id = c.ultimo_id("gstpr_chkl_capitulos")

                    mensaje = "El capitulo " & capitulo & " ha sido creado"
                    id = ultimo_id
                    c.cerrarConexion()
                Catch ex As Exception
                    c.cerrarConexion()
                    MsgBox("Error numero: " & Err.Number & " " & Err.Description)
                End Try
            ' Editing soft-deletes the old row and inserts a new one, so the old text stays in the
            ' table with its delete stamp. The order matters: the new id is needed before lines
            ' can be moved.
            Case 2
                Try
                    Dim sql As String = "UPDATE gstpr_chkl_capitulos SET empleado_modificar = " & _auth_id & ", fecha_modificar = Now(), empleado_eliminar = " & _auth_id & ", fecha_eliminar = Now() WHERE id_capitulos_chkl = " & id_capitulo

                    c.manipuladorDatos(sql)

                    sql = "INSERT INTO gstpr_chkl_capitulos (id_check_list, capitulo, empleado_crear, fecha_crear) VALUES 
(" & id_check_list & ", '" & TextoSql(capitulo) & "', " & _auth_id & ", Now())"

                    c.manipuladorDatos(sql)
                    ultimo_id = c.ultimo_id("gstpr_chkl_capitulos")

                    ' Moves the old chapter's active lines to the new chapter id. Without this
                    ' step they would stay attached to a deleted chapter and GetCapitulo would no
                    ' longer reach them.
                    sql = "UPDATE gstpr_chkl_lineas SET empleado_modificar = " & _auth_id & ", fecha_modificar = Now(), id_capitulos_chkl = " & ultimo_id & " WHERE fecha_eliminar IS NULL AND id_capitulos_chkl = " & id_capitulo
                    c.manipuladorDatos(sql)
                    mensaje = "El capitulo " & capitulo & " ha sido modificado"
                    c.cerrarConexion()
                Catch ex As Exception
                    c.cerrarConexion()
                    MsgBox("Error numero: " & Err.Number & " " & Err.Description)
                End Try
            ' Soft-delete only: the chapter's lines are not updated and keep pointing to the
            ' deleted chapter.
            Case 3
                Try
                    Dim sql As String = "UPDATE gstpr_chkl_capitulos SET empleado_eliminar = " & _auth_id & ", fecha_eliminar = Now() WHERE id_capitulos_chkl = " & id_capitulo
                    c.manipuladorDatos(sql)
                    c.cerrarConexion()
                    mensaje = "El capitulo " & capitulo & " ha sido eliminado"
                Catch ex As Exception
                    c.cerrarConexion()
                    MsgBox("Error numero: " & Err.Number & " " & Err.Description)
                End Try
        End Select

        Return id
    End Function
    ''' <summary>
    ''' Same accion scheme as Insert_Capitulo, applied to lines, with tipo_respuesta stored
    ''' alongside the description.
    ''' </summary>
    Public Function Insert_Linea(accion As Integer, id_capitulo As Integer, descripcion As String, id_linea As Integer, tipo_respuesta As Integer) As Integer
        Dim id, ultimo_id As Integer
        Dim mensaje As String
        Dim c As New Conexion
        If c.isOpen = False Then
            c.abrirConexion()
        End If

        Select Case accion
            Case 1
                Try
                    ' tipo_respuesta is written inside quotes, so MySQL receives text such as '3'
                    ' and converts it to the column type.
                    Dim sql As String = "INSERT INTO gstpr_chkl_lineas (id_capitulos_chkl, descripcion, tipo_respuesta, empleado_crear, fecha_crear) VALUES 
(" & id_capitulo & ", '" & TextoSql(descripcion) & "', '" & tipo_respuesta & "', " & _auth_id & ", Now())"
                    c.manipuladorDatos(sql)

                    ultimo_id = c.ultimo_id("gstpr_chkl_lineas")

                    mensaje = "La línea " & descripcion & " ha sido creada"
                    id = ultimo_id
                    c.cerrarConexion()
                Catch ex As Exception
                    c.cerrarConexion()
                    MsgBox("Error numero: " & Err.Number & " " & Err.Description)
                End Try
            ' Replaces the line with a new row, then runs an update that repoints the old line's
            ' active answers to the id returned by c.ultimo_id.
            Case 2
                Try
                    Dim sql As String = "UPDATE gstpr_chkl_lineas SET empleado_modificar = " & _auth_id & ", fecha_modificar = Now(), empleado_eliminar = " & _auth_id & ", fecha_eliminar = Now() WHERE id_lineas_chkl = " & id_linea

                    c.manipuladorDatos(sql)

                    sql = "INSERT INTO gstpr_chkl_lineas (id_capitulos_chkl, descripcion, tipo_respuesta, empleado_crear, fecha_crear) VALUES 
(" & id_capitulo & ", '" & TextoSql(descripcion) & "', '" & tipo_respuesta & "', " & _auth_id & ", Now())"

                    c.manipuladorDatos(sql)
                    ultimo_id = c.ultimo_id("gstpr_chkl_capitulos")

                    sql = "UPDATE gstpr_chkl_respuestas_por_linea SET empleado_modificar = " & _auth_id & ", fecha_modificar = Now(), id_lineas_chkl = " & ultimo_id & " WHERE fecha_eliminar IS NULL AND id_lineas_chkl = " & id_linea
                    c.manipuladorDatos(sql)
                    mensaje = "La línea " & descripcion & " ha sido modificada"
                    c.cerrarConexion()
                Catch ex As Exception
                    c.cerrarConexion()
                    MsgBox("Error numero: " & Err.Number & " " & Err.Description)
                End Try
            ' Soft-deletes the line without touching its answers.
            Case 3
                Try
                    Dim sql As String = "UPDATE gstpr_chkl_lineas SET empleado_eliminar = " & _auth_id & ", fecha_eliminar = Now() WHERE id_lineas_chkl = " & id_linea
                    c.manipuladorDatos(sql)
                    c.cerrarConexion()
                    mensaje = "La línea " & descripcion & " ha sido eliminada"
                Catch ex As Exception
                    c.cerrarConexion()
                    MsgBox("Error numero: " & Err.Number & " " & Err.Description)
                End Try
        End Select
        Return id

    End Function
    ''' <summary>
    ''' accion 1 adds an answer, 2 soft-deletes it and inserts a replacement, and 3 soft-deletes it.
    ''' Answers have no children, so replacing one needs no follow-up update.
    ''' </summary>
    Public Function Insert_Respuestas(accion As Integer, id_linea As Integer, respuesta As String, id_respuesta As Integer) As Integer
        Dim id, ultimo_id As Integer
        Dim mensaje As String
        Dim c As New Conexion
        If c.isOpen = False Then
            c.abrirConexion()
        End If

        Select Case accion
            Case 1
                Try
                    ' The returned id is whatever c.ultimo_id reports for the table named in the
                    ' call.
                    Dim sql As String = "INSERT INTO gstpr_chkl_respuestas_por_linea (id_lineas_chkl, respuesta, empleado_crear, fecha_crear) VALUES (" & id_linea & ", '" & TextoSql(respuesta) & "', " & _auth_id & ", Now())"
                    c.manipuladorDatos(sql)

                    ultimo_id = c.ultimo_id("gstpr_chkl_lineas")

                    mensaje = "La respuesta_tipo " & respuesta & " ha sido creada"
                    id = ultimo_id
                    c.cerrarConexion()
                Catch ex As Exception
                    c.cerrarConexion()
                    MsgBox("Error numero: " & Err.Number & " " & Err.Description)
                End Try
            Case 2
                Try
                    Dim sql As String = "UPDATE gstpr_chkl_respuestas_por_linea SET empleado_modificar = " & _auth_id & ", fecha_modificar = Now(), empleado_eliminar = " & _auth_id & ", fecha_eliminar = Now() WHERE id_respuestas_posibles_chkl = " & id_respuesta

                    c.manipuladorDatos(sql)

                    sql = "INSERT INTO gstpr_chkl_respuestas_por_linea (id_lineas_chkl, respuesta, empleado_crear, fecha_crear) VALUES (" & id_linea & ", '" & TextoSql(respuesta) & "', " & _auth_id & ", Now())"

                    c.manipuladorDatos(sql)
                    mensaje = "La respuesta_tipo " & respuesta & " ha sido modificada"
                    c.cerrarConexion()
                Catch ex As Exception
                    c.cerrarConexion()
                    MsgBox("Error numero: " & Err.Number & " " & Err.Description)
                End Try
            Case 3
                Try
                    Dim sql As String = "UPDATE gstpr_chkl_respuestas_por_linea SET empleado_eliminar = " & _auth_id & ", fecha_eliminar = Now() WHERE id_respuestas_posibles_chkl = " & id_respuesta
                    c.manipuladorDatos(sql)
                    c.cerrarConexion()
                    mensaje = "La respuesta_tipo " & respuesta & " ha sido eliminada"
                Catch ex As Exception
                    c.cerrarConexion()
                    MsgBox("Error numero: " & Err.Number & " " & Err.Description)
                End Try
        End Select
        Return id

    End Function
    ''' <summary>
    ''' Copies a check list, with all its active chapters, lines and answers, under a new asunto and
    ''' description inside one transaction. The function has no declared type and always returns
    ''' Nothing. Any exception rolls back every insert.
    ''' </summary>
    Public Function Duplicar_check_list(id_check_list_antiguo As Integer, nuevo_asunto As Integer, nueva_descripcion As String)
        Dim c As New Conexion()
        Dim ultimo_id As Integer
        If c.isOpen = False Then
            c.abrirConexion()
        End If
        ' These locals shadow the class fields, so duplicating does not clear tables that the Get
        ' methods returned earlier.
        Dim todosCapitulos As New DataTable
        Dim todosLineas As New DataTable
        Dim todosRespuestas As New DataTable
        Try
            ' The transaction is stored on the Conexion so that Commit and Rollback below act on
            ' the same connection used for every statement.
            c.mytrans = c.conexion.BeginTransaction


            ' INSERT ... SELECT copies the reference-table id from the source row. If the source
            ' id does not exist, no row is inserted.
            Dim sql As String = "INSERT INTO gstpr_chkl_check_list (check_list, id_asunto, id_tablas_referencia_chkl, empleado_crear, fecha_crear) SELECT  
'" & TextoSql(nueva_descripcion) & "', " & nuevo_asunto & ", id_tablas_referencia_chkl, " & _auth_id & ", Now() FROM gstpr_chkl_check_list WHERE id_check_list = " & id_check_list_antiguo
            c.manipuladorDatos(sql)
            ultimo_id = c.ultimo_id("gstpr_chkl_check_list")

            sql = "SELECT c.id_capitulos_chkl FROM gstpr_chkl_capitulos AS c WHERE c.fecha_eliminar IS NULL AND c.id_check_list = " & id_check_list_antiguo
            Dim mdaCap As New MySqlConnector.MySqlDataAdapter(sql, c.conexion)
            todosCapitulos.Clear()
            mdaCap.Fill(todosCapitulos)
            For Each capitulo In todosCapitulos.Rows
                ' cod_capitulo is set to Null on the copy; the chapter text is read straight from
                ' the source row.
                sql = "INSERT INTO gstpr_chkl_capitulos (id_check_list, capitulo, cod_capitulo, empleado_crear, fecha_crear) SELECT " & ultimo_id & ", 
capitulo, Null, " & _auth_id & ", Now() FROM gstpr_chkl_capitulos WHERE id_capitulos_chkl = " & capitulo("id_capitulos_chkl")

                c.manipuladorDatos(sql)

                ' Each new parent id is read right after its insert and used as the foreign key
                ' for the children copied in the next loop level.
                Dim ultimo_id_capitulo As Integer = c.ultimo_id("gstpr_chkl_capitulos")

                sql = "SELECT l.id_lineas_chkl FROM gstpr_chkl_lineas AS l WHERE l.fecha_eliminar IS NULL AND l.id_capitulos_chkl = " & capitulo("id_capitulos_chkl")
                Dim mdaLin As New MySqlConnector.MySqlDataAdapter(sql, c.conexion)
                todosLineas.Clear()
                mdaLin.Fill(todosLineas)
                ' Lines are read by the source chapter id, while the copies are attached to
                ' ultimo_id_capitulo.
                For Each linea In todosLineas.Rows
                    sql = "INSERT INTO gstpr_chkl_lineas (id_capitulos_chkl, descripcion, tipo_respuesta, empleado_crear, fecha_crear) SELECT " & ultimo_id_capitulo & ", 
descripcion, tipo_respuesta, " & _auth_id & ", Now() FROM gstpr_chkl_lineas WHERE id_lineas_chkl = " & linea("id_lineas_chkl")

                    c.manipuladorDatos(sql)

                    Dim ultimo_id_linea As Integer = c.ultimo_id("gstpr_chkl_lineas")

                    sql = "SELECT r.id_respuestas_posibles_chkl FROM gstpr_chkl_respuestas_por_linea AS r WHERE r.fecha_eliminar IS NULL AND r.id_lineas_chkl = " & linea("id_lineas_chkl")
                    Dim mdaRed As New MySqlConnector.MySqlDataAdapter(sql, c.conexion)
                    todosRespuestas.Clear()
                    mdaRed.Fill(todosRespuestas)

                    ' Answers are copied one by one by source id, each attached to the newly
                    ' created line.
                    For Each respuestas In todosRespuestas.Rows

                        sql = "INSERT INTO gstpr_chkl_respuestas_por_linea (id_lineas_chkl, respuesta, empleado_crear, fecha_crear) SELECT " & ultimo_id_linea & ", 
respuesta, " & _auth_id & ", Now() FROM gstpr_chkl_respuestas_por_linea WHERE id_respuestas_posibles_chkl = " & respuestas("id_respuestas_posibles_chkl")
                        c.manipuladorDatos(sql)
                    Next
                Next
            Next
            MsgBox("Check list duplicado")
            c.mytrans.Commit()

            c.cerrarConexion()

        Catch ex As Exception
            ' Undoes every insert made since BeginTransaction, so a failure part-way leaves no
            ' partial copy.
            c.mytrans.Rollback()
            c.cerrarConexion()
            MsgBox("Error numero: " & Err.Number & " " & Err.Description)
        End Try

        Return Nothing
    End Function
    ''' <summary>
    ''' Returns reference-table rows matching a chosen upper-filter value and a list of lower-filter
    ''' values. Three configuration reads supply the table and column names, then one dynamic query
    ''' runs. Only the value list is bound as parameters; identifiers are concatenated because
    ''' parameters cannot name columns.
    ''' </summary>
    Public Function consulta_checkList_personalizados(asunto As Integer, id_tabla_referencia As Integer, id_filtro_inferior As Integer, ids_valores_filtro_inferior As String, id_filtro_superior As Integer, id_filtro_superior_valor As Integer) As DataTable


        Dim tabla_tablas_referencia As String = "#"
        Dim tabla_campo_id As String = "#"
        Dim tabla_campo_nombre As String = "#"
        Dim tabla_campo_seleccionar As String = "#"
        Dim tabla_filtro_inferior As String = "#"
        Dim tabla_campo_id_filtro_superior As String = "#"
        Dim tabla_valor_filtro_superior As String = "#"
        Dim tabla_campo_filtro_superior As String = "#"
        Dim c As New Conexion()
        If c.isOpen = False Then
            c.abrirConexion()
        End If
        ' Reads the reference table and the columns that become codigo and nombre in the result.
        Dim sql As String = "SELECT r.tabla_referencia, r.campo_id_tabla, r.campo_nombre_tabla FROM gstpr_chkl_tablas_referencia AS r WHERE r.id_tablas_referencia_chkl = " & id_tabla_referencia
        Dim cm As MySqlConnector.MySqlDataReader = c.consulta(sql)
        While cm.Read()
            tabla_tablas_referencia = IIf(IsDBNull(cm("tabla_referencia")), "#", cm("tabla_referencia"))
            tabla_campo_id = IIf(IsDBNull(cm("campo_id_tabla")), "#", cm("campo_id_tabla"))
            tabla_campo_nombre = IIf(IsDBNull(cm("campo_nombre_tabla")), "#", cm("campo_nombre_tabla"))
        End While
        cm.Close()


        ' Reads the lower filter's original table and the column it shares with the reference
        ' table.
        sql = "SELECT i.tabla_campo_original, i.campo_seleccionar FROM gstpr_chkl_filtro_inferior AS i WHERE i.id_filtro_inferior = " & id_filtro_inferior
        cm = c.consulta(sql)
        While cm.Read()
            tabla_filtro_inferior = IIf(IsDBNull(cm("tabla_campo_original")), "#", cm("tabla_campo_original"))
            tabla_campo_seleccionar = IIf(IsDBNull(cm("campo_seleccionar")), "#", cm("campo_seleccionar"))
        End While
        cm.Close()

        ' Reads the upper filter's table and its id column; campo_nombre_id is read but not used
        ' in the final query.
        sql = "SELECT s.tabla_referencia, s.campo_nombre_id, s.campo_id_tabla FROM gstpr_chkl_filtro_superior AS s WHERE s.id_filtro_superior = " & id_filtro_superior
        cm = c.consulta(sql)
        While cm.Read()
            tabla_valor_filtro_superior = IIf(IsDBNull(cm("tabla_referencia")), "#", cm("tabla_referencia"))
            tabla_campo_filtro_superior = IIf(IsDBNull(cm("campo_nombre_id")), "#", cm("campo_nombre_id"))
            tabla_campo_id_filtro_superior = IIf(IsDBNull(cm("campo_id_tabla")), "#", cm("campo_id_tabla"))
        End While
        cm.Close()

        ' The command is created before the SQL so that ParametrosLista can add @valor0, @valor1
        ' and so on to it.
        Dim cmdPersonalizados As New MySqlConnector.MySqlCommand()
        Dim parametrosInferior As String = ParametrosLista(cmdPersonalizados, "valor", ids_valores_filtro_inferior)
        ' The WHERE clause selects the rows: t's upper-filter column must equal
        ' id_filtro_superior_valor and its link column must be in the list. For example ids "3,5"
        ' give IN (@valor0, @valor1), while an empty list gives IN (NULL) and returns no rows. The
        ' two LEFT JOINs do not filter t.
        sql = "SELECT t." & tabla_campo_id & " as codigo, t." & tabla_campo_nombre & " as nombre FROM " & tabla_tablas_referencia & " AS t 
LEFT JOIN " & tabla_filtro_inferior & " AS o ON o." & tabla_campo_seleccionar & "=t." & tabla_campo_seleccionar & " 
LEFT JOIN " & tabla_valor_filtro_superior & " AS r ON r." & tabla_campo_id_filtro_superior & "=t." & tabla_campo_id_filtro_superior & "  AND r.fecha_eliminar IS NULL
WHERE t." & tabla_campo_id_filtro_superior & " = " & id_filtro_superior_valor & " AND t." & tabla_campo_seleccionar & " IN (" & parametrosInferior & ") AND t.fecha_eliminar IS NULL"
        cmdPersonalizados.CommandText = sql
        cmdPersonalizados.Connection = c.conexion
        Dim mda As New MySqlConnector.MySqlDataAdapter(cmdPersonalizados)
        todoschecklistPersonalizados.Clear()
        mda.Fill(todoschecklistPersonalizados)
        c.cerrarConexion()
        Return todoschecklistPersonalizados
    End Function
    ''' <summary>
    ''' Returns unions with a computed estado. An empty listado selects every union that has a
    ''' production order; otherwise it selects the listed union ids. In VB, listado = "" is also
    ''' True when listado is Nothing.
    ''' </summary>
    Public Function GetUnion(listado As String) As DataTable

        Dim c As New Conexion()
        If c.isOpen = False Then
            c.abrirConexion()
        End If

        Dim sql, queryCondicionales As String
        Dim cmdUnion As New MySqlConnector.MySqlCommand()

        If listado = "" Then
            queryCondicionales = " p.orden_fabricacion IS NOT NULL "
        Else
            ' With a list, unions without a production row still appear because of the LEFT JOIN,
            ' and their estado comes out as SIN ASIGNAR.
            queryCondicionales = " u.id_union IN (" & ParametrosLista(cmdUnion, "union", listado) & ") "
        End If


        ' estado is tested in order. A production order with fabricado=1 gives FABRICADO, and an
        ' order with fabricado null gives EN FABRICACION. Weld plus both materials without an
        ' order gives PTE. O FABRIC. The ASIGNADO branch is reached only with an order and another
        ' fabricado value; for example, an order with fabricado=0, a weld and both materials gives
        ' ASIGNADO. Everything else is SIN ASIGNAR.
        sql = "SELECT
u.id_union,
u.cod_union,
IF(p.orden_fabricacion IS NOT NULL AND p.fabricado=1, 'FABRICADO', IF(p.orden_fabricacion IS NOT NULL AND p.fabricado IS NULL, 'EN FABRICACION', 
IF(p.soldado1 IS NOT NULL and a.id_material1 IS NOT NULL AND a.id_material2 IS NOT NULL and p.orden_fabricacion IS NULL, 'PTE. O FABRIC',
IF(p.soldado1 IS NOT NULL and a.id_material1 IS NOT NULL AND a.id_material2 IS NOT NULL, 'ASIGNADO','SIN ASIGNAR')))) as estado,
p.orden_fabricacion
FROM gstpr_iso_union as u
LEFT JOIN gstpr_iso_produccion as p on u.id_union=p.id_union and p.fecha_eliminar IS NULL
LEFT JOIN gstpr_prod_list_asignacionmateriales as a on a.id_union=p.id_union
WHERE " & queryCondicionales & " AND u.fecha_eliminar IS NULL"

        ' The command carries the @union parameters added by ParametrosLista, so the adapter is
        ' built from it rather than from the SQL text.
        cmdUnion.CommandText = sql
        cmdUnion.Connection = c.conexion
        Dim mda As New MySqlConnector.MySqlDataAdapter(cmdUnion)

        todosUnion.Clear()
        mda.Fill(todosUnion)
        c.cerrarConexion()
        Return todosUnion

    End Function

End Class
