Imports MySqlConnector
Imports Renci.SshNet
''' <summary>
''' Database access for pipe-support engineering and project data, returning lists and single values
''' to the screens that use this class. Most methods follow one pattern: open a new Conexion, run
''' one MySQL query, fill a class-level DataTable or read a single value, close the connection, and
''' return. Many filtered queries treat -1 as "no filter", so cascading lists can show everything
''' until a parent item is chosen. The project id passed to the constructor scopes the project-level
''' queries. subir_imagenes is the only writer: it records an upload, sends the file over SFTP, and
''' links the new upload to a standard support.
''' </summary>
Public Class Consultas_soportes
    ''' <summary>
    ''' Id of the current employee, stored as id_empleado_upload on every upload row that
    ''' subir_imagenes creates.
    ''' </summary>
    Public _auth_id As String
    Public _permisos As ArrayList
    ''' <summary>
    ''' Project id, concatenated into the WHERE clause of the project-scoped queries (project
    ''' supports, the three priority lists and lines).
    ''' </summary>
    Public asunto As Integer
    Public id_cliente As Integer
    ''' <summary>
    ''' Each getter has its own table and reuses it by clearing and refilling it. Callers receive
    ''' this same instance, so a later call to that getter replaces the rows an earlier caller is
    ''' holding. Clear keeps the columns, so a table emptied without a refill still has its old
    ''' schema.
    ''' </summary>
    Private todosEmpleados1 As New DataTable
    Private todosEmpleados2 As New DataTable
    Private todosIngenieria As New DataTable
    Private todosstandart As New DataTable
    Private todosclass As New DataTable
    Private todos_name As New DataTable
    Private todos_name2 As New DataTable
    Private todos_nameinversa As New DataTable
    Private todoselementos As New DataTable
    Private todosvariantes As New DataTable
    Private todosvariables As New DataTable
    Private todoselementosSoportes As New DataTable
    Private todosSoportesProyecto As New DataTable
    Private todosDatosSoportesProyecto As New DataTable
    Private todosDatosSoportesProyectoRevision_n As New DataTable
    Private todosdatosfabricacion As New DataTable
    Private todosIsometricosPrioridad As New DataTable
    Private todosZonasPrioridad As New DataTable
    Private todosTipoSoportePrioridad As New DataTable
    Private DatosOrdenFabricacion As New DataTable
    Private todosOrdenFabricacion As New DataTable
    Private todosDelegaciones As New DataTable
    Private todosExcelNuevaPlantilla As New DataTable
    Private todosLineas As New DataTable
    Private todosProntuario As New DataTable
    Private todosDiametrosPlanillas As New DataTable
    ''' <summary>
    ''' These hold the last result of the matching lookup method, which also returns the value. By
    ''' convention -1 means nothing was found.
    ''' </summary>
    Private id_soporte_proyecto As Integer
    Private id_soporte_ingenieria As Integer
    Private id_variante_soporte_ingenieria As Integer
    Private revision_standart_ingenieria As Integer
    Private MaximaRevision As Integer
    Private OrdenFabricacion As Integer
    Private tipo_elemento As Integer
    Private IdRevisionSoporte As Integer

    ''' <summary>
    ''' asunto and id_cliente arrive as strings and VB converts them to Integer on assignment, so
    ''' text that is not numeric makes the constructor throw.
    ''' </summary>
    Sub New(asunto As String, _auth_id As String, id_cliente As String)
        ' Constructor
        Me.asunto = asunto
        Me._auth_id = _auth_id
        Me.id_cliente = id_cliente
    End Sub

    ''' <summary>
    ''' Builds a display name of the form "surname, name_code" for each employee. The subquery joins
    ''' only each employee's latest contract, chosen by maximum f_alta. An employee is kept if that
    ''' contract has no end date or ended within the last 90 days. Because the join is LEFT,
    ''' employees with no contract rows have a NULL f_baja and are also kept.
    ''' </summary>
    Public Function GetEmpleados1() As DataTable
        Dim c As Conexion
        c = New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        Dim sql As String = "SELECT concat(e.apellidos, ', ', e.nombre, '_', e.cod_empleado) AS nombre, e.cod_empleado as codigo FROM empleados as e
LEFT JOIN historico_contratos as hc on hc.cod_empleado=e.cod_empleado AND hc.f_alta = (SELECT max(h2.f_alta) FROM historico_contratos AS h2 WHERE h2.cod_empleado = hc.cod_empleado)
WHERE hc.f_baja IS NULL or hc.f_baja > DATE_SUB(now(),INTERVAL 90 DAY) ORDER BY nombre"
        Dim adapter As New MySqlDataAdapter(sql, c.conexion)
        todosEmpleados1.Clear()
        adapter.Fill(todosEmpleados1)
        c.cerrarConexion()
        Return todosEmpleados1
    End Function

    ''' <summary>
    ''' Runs the same query as GetEmpleados1 but fills a separate table. Two lists can therefore be
    ''' bound at once without one refresh clearing the other.
    ''' </summary>
    Public Function GetEmpleados2() As DataTable
        Dim c As Conexion
        c = New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        Dim sql As String = "SELECT concat(e.apellidos, ', ', e.nombre, '_', e.cod_empleado) AS nombre, e.cod_empleado as codigo FROM empleados as e
LEFT JOIN historico_contratos as hc on hc.cod_empleado=e.cod_empleado AND hc.f_alta = (SELECT max(h2.f_alta) FROM historico_contratos AS h2 WHERE h2.cod_empleado = hc.cod_empleado)
WHERE hc.f_baja IS NULL or hc.f_baja > DATE_SUB(now(),INTERVAL 90 DAY) ORDER BY nombre"
        Dim adapter As New MySqlDataAdapter(sql, c.conexion)
        todosEmpleados2.Clear()
        adapter.Fill(todosEmpleados2)
        c.cerrarConexion()
        Return todosEmpleados2
    End Function

    Public Function GetDelegaciones() As DataTable
        Dim c As Conexion
        c = New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        ' Both filters are fixed: only rows of type 'Delegacion' that belong to company 1.
        Dim sql As String = "SELECT delegacion AS nombre, id_delegacion as codigo FROM delegaciones WHERE cod_tipo = 'Delegacion' AND id_empresa = 1 ORDER BY nombre"
        Dim adapter As New MySqlDataAdapter(sql, c.conexion)
        todosDelegaciones.Clear()
        adapter.Fill(todosDelegaciones)
        c.cerrarConexion()
        Return todosDelegaciones
    End Function

    ''' <summary>
    ''' Top of the cascade engineering → standard → class → support → variant. Each level returns
    ''' the columns nombre and codigo, so any of them can feed a list in the same way.
    ''' </summary>
    Public Function GetIngenieria() As DataTable
        Dim c As Conexion
        c = New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        Dim sql As String = "SELECT ingenieria AS nombre, id_ingenieria as codigo FROM gstpr_iso_ing_ingenierias ORDER BY nombre"
        Dim adapter As New MySqlDataAdapter(sql, c.conexion)
        todosIngenieria.Clear()
        adapter.Fill(todosIngenieria)
        c.cerrarConexion()
        Return todosIngenieria
    End Function

    Public Function Getstandart(id_ingenieria As Integer) As DataTable
        Dim c As Conexion
        c = New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        Dim where As String
        ' -1 returns every standard. For example, 3 appends " WHERE id_ingenieria = 3" to the
        ' query.
        If id_ingenieria = -1 Then
            where = ""
        Else : where = " WHERE id_ingenieria = " & id_ingenieria
        End If

        Dim sql As String = "SELECT nombre AS nombre, id_standar_ingenieria as codigo FROM gstpr_iso_ing_standar_ingenieria " & where & " ORDER BY nombre"
        Dim adapter As New MySqlDataAdapter(sql, c.conexion)
        todosstandart.Clear()
        adapter.Fill(todosstandart)
        c.cerrarConexion()
        Return todosstandart
    End Function

    ''' <summary>
    ''' Classes within one standard; -1 returns all classes.
    ''' </summary>
    Public Function Getclass(id_standart As Integer) As DataTable
        Dim c As Conexion
        c = New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        Dim where As String
        If id_standart = -1 Then
            where = ""
        Else : where = " WHERE id_standar = " & id_standart
        End If

        Dim sql As String = "SELECT clase AS nombre, id_clases_standar_soportes as codigo FROM gstpr_iso_ing_clases_standar_ing " & where & " ORDER BY nombre"
        Dim adapter As New MySqlDataAdapter(sql, c.conexion)
        todosclass.Clear()
        adapter.Fill(todosclass)
        c.cerrarConexion()
        Return todosclass
    End Function

    ''' <summary>
    ''' Supports in one class, shown by their full name. The codigo is the support's
    ''' id_soporte_ingenieria.
    ''' </summary>
    Public Function Get_name(id_class As Integer) As DataTable
        Dim c As Conexion
        c = New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        Dim where As String
        If id_class = -1 Then
            where = ""
        Else : where = " WHERE id_clase = " & id_class
        End If

        Dim sql As String = "SELECT nombre_soporte AS nombre, id_soporte_ingenieria as codigo FROM gstpr_iso_ing_soportes_standar " & where & " ORDER BY nombre"
        Dim adapter As New MySqlDataAdapter(sql, c.conexion)
        todos_name.Clear()
        adapter.Fill(todos_name)
        c.cerrarConexion()
        Return todos_name
    End Function
    ''' <summary>
    ''' Same rows and codigo as Get_name, but shows the support's index instead of its name. A code
    ''' chosen in one list is therefore valid in the other.
    ''' </summary>
    Public Function Get_name2(id_class As Integer) As DataTable
        Dim c As Conexion
        c = New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        Dim where As String
        If id_class = -1 Then
            where = ""
        Else : where = " WHERE id_clase = " & id_class
        End If

        Dim sql As String = "SELECT indice_soporte AS nombre, id_soporte_ingenieria as codigo FROM gstpr_iso_ing_soportes_standar " & where & " ORDER BY nombre"
        Dim adapter As New MySqlDataAdapter(sql, c.conexion)
        todos_name2.Clear()
        adapter.Fill(todos_name2)
        c.cerrarConexion()
        Return todos_name2
    End Function

    ''' <summary>
    ''' Walks up the cascade from one support to its class, standard and engineering, returning all
    ''' four ids in one row so that parent lists can be preselected. With LEFT JOINs, a missing
    ''' parent gives NULL in its column instead of dropping the row. An unknown id gives no rows.
    ''' </summary>
    Public Function Get_name_inversa(id_name As Integer) As DataTable
        Dim c As Conexion
        c = New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        Dim sql As String = "SELECT s.id_soporte_ingenieria, c.id_clases_standar_soportes, st.id_standar_ingenieria, i.id_ingenieria FROM gstpr_iso_ing_soportes_standar AS s
LEFT JOIN gstpr_iso_ing_clases_standar_ing AS c on c.id_clases_standar_soportes=s.id_clase
LEFT JOIN gstpr_iso_ing_standar_ingenieria AS st on st.id_standar_ingenieria=c.id_standar
LEFT JOIN gstpr_iso_ing_ingenierias AS i on i.id_ingenieria=st.id_ingenieria
WHERE s.id_soporte_ingenieria = " & id_name
        Dim adapter As New MySqlDataAdapter(sql, c.conexion)
        todos_nameinversa.Clear()
        adapter.Fill(todos_nameinversa)
        c.cerrarConexion()
        Return todos_nameinversa
    End Function

    ''' <summary>
    ''' Returns a local image path, typed Object because the function has no As clause. The path is
    ''' a fixed temporary folder plus the stored imagen value and ".png". A default image is used
    ''' when the support has no row or its imagen is NULL.
    ''' </summary>
    Public Function Get_imagen_soporte(imagen As Integer)
        Dim c As Conexion
        c = New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        Dim myReader As MySqlDataReader
        Dim ruta_imagen As String
        Dim sql As String = "SELECT imagen FROM gstpr_iso_ing_soportes_standar WHERE id_soporte_ingenieria = " & imagen
        Dim adapter As New MySqlDataAdapter(sql, c.conexion)

        myReader = c.consulta(sql)

        If Not myReader.HasRows Then
            ruta_imagen = "C:\temporal\solvirel.png"
            myReader.Close()
        Else
            ' If several rows matched, the last row read decides the path.
            While myReader.Read()
                ' IIf evaluates both of its branches; only the result it returns depends on the
                ' DBNull check.
                ruta_imagen = "C:\temporal\" & IIf(IsDBNull(myReader("imagen")), "solvirel.png", myReader("imagen") & ".png")
            End While
            myReader.Close()
        End If
        c.cerrarConexion()
        Return ruta_imagen
    End Function

    ''' <summary>
    ''' Variants of one support; -1 lists the variants of all supports.
    ''' </summary>
    Public Function GetVariante(id_soporte As Integer) As DataTable
        Dim c As Conexion
        c = New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        Dim where As String
        If id_soporte = -1 Then
            where = ""
        Else : where = " WHERE id_soporte = " & id_soporte
        End If

        Dim sql As String = "SELECT nombre AS nombre, id_variante_soporte as codigo FROM gstpr_iso_ing_variante_soportes " & where & " ORDER BY nombre"
        Dim adapter As New MySqlDataAdapter(sql, c.conexion)
        todosvariantes.Clear()
        adapter.Fill(todosvariantes)
        c.cerrarConexion()
        Return todosvariantes
    End Function

    ''' <summary>
    ''' Full catalogue of element types, not filtered by support.
    ''' </summary>
    Public Function GetElementos() As DataTable
        Dim c As Conexion
        c = New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        Dim sql As String = "SELECT tipo_elemento AS nombre, id_tipo_elemento as codigo FROM gstpr_iso_ing_tipos_elementos_soportes ORDER BY nombre"
        Dim adapter As New MySqlDataAdapter(sql, c.conexion)
        todoselementos.Clear()
        adapter.Fill(todoselementos)
        c.cerrarConexion()
        Return todoselementos
    End Function

    ''' <summary>
    ''' id_soporte is a String, and VB converts it to a number when comparing it with -1, so text
    ''' that is not numeric throws here. Unlike the other lists, the nombre column holds the element
    ''' type id; the readable type name comes back as tipo.
    ''' </summary>
    Public Function GetElementosSoportes(id_soporte As String) As DataTable
        Dim c As Conexion
        c = New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        Dim where As String
        If id_soporte = -1 Then
            where = ""
        Else : where = " WHERE e.id_soporte_standart = " & id_soporte
        End If
        Dim sql As String = "SELECT e.id_tipo_elemento AS nombre, e.id_elemento_soporte as codigo, t.tipo_elemento AS tipo, e.unidades, e.id_soporte_standart AS id_soporte
    FROM gstpr_iso_ing_elementos_soporte AS e LEFT JOIN gstpr_iso_ing_tipos_elementos_soportes AS t ON t.id_tipo_elemento=e.id_tipo_elemento " & where
        Dim adapter As New MySqlDataAdapter(sql, c.conexion)
        todoselementosSoportes.Clear()
        adapter.Fill(todoselementosSoportes)
        c.cerrarConexion()
        Return todoselementosSoportes
    End Function
    ''' <summary>
    ''' Same path-building rules as Get_imagen_soporte, but reads the image of an element type.
    ''' </summary>
    Public Function Get_imagen_elemento(imagen As Integer)
        Dim c As Conexion
        c = New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        Dim myReader As MySqlDataReader
        Dim ruta_imagen As String
        Dim sql As String = "SELECT imagen FROM gstpr_iso_ing_tipos_elementos_soportes WHERE id_tipo_elemento = " & imagen
        Dim adapter As New MySqlDataAdapter(sql, c.conexion)

        myReader = c.consulta(sql)

        If Not myReader.HasRows Then
            ruta_imagen = "C:\temporal\solvirel.png"
            myReader.Close()
        Else
            While myReader.Read()
                ruta_imagen = "C:\temporal\" & IIf(IsDBNull(myReader("imagen")), "solvirel.png", myReader("imagen") & ".png")
            End While
            myReader.Close()
        End If
        c.cerrarConexion()
        Return ruta_imagen
    End Function
    ''' <summary>
    ''' Variables of one element type (the dimension names used by the manufacturing data). With no
    ''' ORDER BY, rows come back in whatever order the server returns.
    ''' </summary>
    Public Function GetVariables(id_elemento As Integer) As DataTable
        Dim c As Conexion
        c = New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        Dim where As String
        If id_elemento = -1 Then
            where = ""
        Else : where = " WHERE id_tipo_elemento = " & id_elemento
        End If
        Dim sql As String = "SELECT nombre_variable AS nombre, id_variable as codigo, id_tipo_elemento FROM gstpr_iso_ing_variables_elementos_soporte " & where
        Dim adapter As New MySqlDataAdapter(sql, c.conexion)
        todosvariables.Clear()
        adapter.Fill(todosvariables)
        c.cerrarConexion()
        Return todosvariables
    End Function

    ''' <summary>
    ''' Catalogue entries (prontuario) for one element; -1 returns all of them.
    ''' </summary>
    Public Function GetProntuario(id_elemento As Integer) As DataTable
        Dim c As Conexion
        c = New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        Dim where As String
        If id_elemento = -1 Then
            where = ""
        Else : where = " WHERE elemento = " & id_elemento
        End If
        Dim sql As String = "SELECT definicion AS nombre, id_prontuario as codigo FROM gstpr_iso_ing_prontuario " & where
        Dim adapter As New MySqlDataAdapter(sql, c.conexion)
        todosProntuario.Clear()
        adapter.Fill(todosProntuario)
        c.cerrarConexion()
        Return todosProntuario
    End Function

    ''' <summary>
    ''' Filters an existing table in memory without touching the database. Clone copies only the
    ''' schema and ImportRow copies each matching row, so the source table is left unchanged and the
    ''' result is independent of it. The filter uses DataTable.Select syntax, for example
    ''' "id_tipo_elemento = 4". An empty filter returns every row, and an invalid expression throws.
    ''' </summary>
    Public Function seleccionarDentroTabla(selectFilter As String, sourceDataTable As DataTable) As DataTable
        Dim result As DataTable = sourceDataTable.Clone
        Dim selection() As DataRow
        Dim currentRow As DataRow
        selection = sourceDataTable.Select(selectFilter)

        For Each currentRow In selection
            result.ImportRow(currentRow)
        Next
        Return result
    End Function

    ''' <summary>
    ''' Order matters: the uploads row is inserted first because its new id becomes the remote file
    ''' name, and the support is linked only after the transfer. If opening the file or the transfer
    ''' throws, the uploads row already exists and the support keeps its previous id_upload.
    ''' </summary>
    Public Function subir_imagenes(nombre_fichero As String, id_soporte As Integer)
        ' Local time formatted the way MySQL expects a DATETIME literal.
        Dim fecha = DateTime.Now().ToString("yyyy-MM-dd HH:mm:ss")
        Dim fichero As String = nombre_fichero
        Dim ruta As String = "C:\Users\tecnico\Documents\SOPORTES\soportes2\"
        Dim sql As String
        Dim id_upload As Long
        Dim nombre As String = nombre_fichero
        ' The extension is always png, whatever the local file is, for both the uploads row and
        ' the remote name.
        Dim extension As String = "png"
        Dim c As Conexion
        c = New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        ' The inserted row is given state 3 and file type 1. The name and employee go in as
        ' parameters, while the extension and timestamp are concatenated into the SQL.
        sql = "INSERT INTO uploads (nombre_fichero, extension, id_estado, id_empleado_upload, id_tipo_fichero, fh_upload) VALUES " &
            "(@nombre_fichero, '" & extension & "', 3, @id_empleado_upload, 1 , '" & fecha & "')"
        Dim cmdInsert As New MySqlCommand(sql, c.conexion)
        cmdInsert.Parameters.AddWithValue("@nombre_fichero", nombre)
        cmdInsert.Parameters.AddWithValue("@id_empleado_upload", _auth_id)
        cmdInsert.ExecuteNonQuery()
        ' The new row's id is taken from c.ultimo_id for the uploads table. It must be read before
        ' any other insert on this connection.
        id_upload = c.ultimo_id("uploads")
        ' Host comes from the application settings; port is 222.
        Dim sf As New SftpClient(My.Settings.ServidorSFTP, 222, "sftpuser", "PLACEHOLDER_PASSWORD")
        sf.Connect()
        sf.ChangeDirectory("/var/www/html/portalSolvirel/uploads/darwing/")

        ' Upload a file to the remote server
        Dim fs1 As New IO.FileStream(ruta & fichero, IO.FileMode.Open)
        ' &H1000 sets a transfer buffer of 4096 bytes.
        sf.BufferSize = &H1000
        ' The remote name is built from the upload id, so upload 57 is stored as "57.png" in the
        ' target folder.
        sf.UploadFile(fs1, id_upload & "." & extension)
        fs1.Close()
        sf.Disconnect()


        sql = "UPDATE gstpr_iso_ing_soportes_standar SET id_upload = " & id_upload & " WHERE id_soporte_ingenieria = " & id_soporte
        c.manipuladorDatos(sql)
        c.cerrarConexion()
        ' Returns the function's own implicit result variable, which is never assigned, so callers
        ' get Nothing.
        Return subir_imagenes
    End Function

    ''' <summary>
    ''' Rows of a project support chosen by name. With orden -1, the subquery keeps only the highest
    ''' revision of that name; for example, if revisions 0, 1 and 2 exist, revision 2 is returned.
    ''' Any other value selects that exact revision.
    ''' </summary>
    Public Function GetDatosSoprteProyecto(nombre As String, orden As Integer) As DataTable
        Dim c As Conexion
        c = New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        Dim where As String
        If orden = -1 Then
            where = " AND s.revision_del_soporte = (SELECT MAX(ss.revision_del_soporte) FROM gstpr_iso_sop_soportes_proyecto as ss WHERE ss.nombre = @nombre)"
        Else
            where = " AND s.revision_del_soporte = " & orden
        End If

        Dim sql As String = "SELECT s.id_soporte, s.id_soporte_standart, s.id_variante, s.id_isometrico, s.id_diametro_ppal, s.id_delegacion, s.revision_del_soporte, s.id_codigo_union, s.peso 
FROM gstpr_iso_sop_soportes_proyecto as s 
WHERE s.nombre = @nombre " & where

        Dim adapter As New MySqlDataAdapter(sql, c.conexion)
        ' The single parameter covers both @nombre placeholders, the outer one and the one in the
        ' subquery.
        adapter.SelectCommand.Parameters.AddWithValue("@nombre", nombre)
        todosDatosSoportesProyecto.Clear()
        adapter.Fill(todosDatosSoportesProyecto)
        c.cerrarConexion()
        Return todosDatosSoportesProyecto
    End Function

    ''' <summary>
    ''' Looks up by the row id id_soporte, not by name. An input of -1 returns 0 without touching
    ''' the database, so a support that is not yet saved starts at revision 0.
    ''' </summary>
    Public Function GetMaximaRevisionSoprteProyecto(id_soporte As Integer)
        If id_soporte = -1 Then
            MaximaRevision = 0
        Else
            Dim c As Conexion
            c = New Conexion
            If Not c.isOpen Then
                c.abrirConexion()
            End If
            Dim myReader As MySqlDataReader
            Dim sql As String = "SELECT max(revision_del_soporte) AS MaximaRevision FROM gstpr_iso_sop_soportes_proyecto AS s WHERE s.id_soporte = " & id_soporte
            Dim adapter As New MySqlDataAdapter(sql, c.conexion)
            myReader = c.consulta(sql)
            ' MAX always returns one row, so an unknown id arrives as a NULL value, not as an
            ' empty result. That NULL becomes -1.
            If Not myReader.HasRows Then
                MaximaRevision = -1
                myReader.Close()
            Else
                While myReader.Read()
                    MaximaRevision = IIf(IsDBNull(myReader("MaximaRevision")), -1, myReader("MaximaRevision"))
                End While
                myReader.Close()
            End If
            c.cerrarConexion()
        End If

        Return MaximaRevision
    End Function

    ''' <summary>
    ''' Returns the id of the row with this name and revision, or -1 if there is none. If several
    ''' rows match, the last one read wins. The adapter only holds the parameterised command, which
    ''' is run directly as a reader on the open connection.
    ''' </summary>
    Public Function GetIdRevisionSoprteProyecto(nombre As String, orden As Integer)
        Dim c As Conexion
        c = New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        Dim myReader As MySqlDataReader
        Dim sql As String = "SELECT id_soporte FROM gstpr_iso_sop_soportes_proyecto AS s WHERE s.nombre = @nombre AND s.revision_del_soporte = " & orden
        Dim adapter As New MySqlDataAdapter(sql, c.conexion)
        adapter.SelectCommand.Parameters.AddWithValue("@nombre", nombre)
        myReader = adapter.SelectCommand.ExecuteReader()

        IdRevisionSoporte = -1
        While myReader.Read()
            IdRevisionSoporte = myReader("id_soporte")
        End While
        myReader.Close()
        c.cerrarConexion()

        Return IdRevisionSoporte
    End Function

    ''' <summary>
    ''' Chooses between two sources that return the same column names, so callers can read either
    ''' result the same way. A support name that is not yet saved as a project support gets the
    ''' catalogue defaults for this support and main diameter. A saved name gets the values stored
    ''' for the project support whose id was passed.
    ''' </summary>
    Public Function GetCargarDatosFabricacion(id_soporte As Integer, id_diametro_ppal As Integer, nombre As String) As DataTable
        Dim c As Conexion
        c = New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        ' If either id is -1, the shared table is only cleared, so the caller gets no rows but the
        ' columns of the previous fill.
        If id_soporte = -1 Or id_diametro_ppal = -1 Then
            todosdatosfabricacion.Clear()
        Else
            ' GetExisteSoporteProyecto opens a second connection of its own while c is still open.
            If GetExisteSoporteProyecto(nombre) = -1 Then
                ' The catalogue dimensions already sit in the L, H, A, B, e, alfa and beta
                ' columns. revision_del_soporte and peso_pz come back blank so the columns match
                ' the saved-data branch.
                Dim sql = "SELECT t.tipo_elemento, v.id_variable, v.nombre_variable, d.id_dimensiones, d.id_soporte, d.id_elemento as id_tipo, d.id_diametro_ppal, d.id_elemento_soporte, d.id_prontuario, 
        d.L, d.H, d.A, d.B, d.e, d.alfa, d.beta, p.peso_G_Kg_m as peso, p.definicion, e.unidades, '' as revision_del_soporte, '' as peso_pz
        FROM gstpr_iso_ing_prontuario AS p 
		LEFT JOIN gstpr_iso_ing_dimensiones_elementos_soportes AS d ON d.id_prontuario=p.id_prontuario
		LEFT JOIN gstpr_iso_ing_variables_elementos_soporte AS v ON v.id_tipo_elemento=d.id_elemento
		LEFT JOIN gstpr_iso_ing_tipos_elementos_soportes AS t ON t.id_tipo_elemento=d.id_elemento
		LEFT JOIN gstpr_iso_ing_elementos_soporte AS e ON e.id_elemento_soporte=d.id_elemento_soporte
		WHERE d.id_soporte = " & id_soporte & " AND d.id_diametro_ppal = " & id_diametro_ppal
                Dim adapter As New MySqlDataAdapter(sql, c.conexion)
                todosdatosfabricacion.Clear()
                adapter.Fill(todosdatosfabricacion)
            Else
                ' Each saved row holds a single variable value, and the IF expressions pivot it
                ' into the column named by that variable. For example, a row for variable 'H' with
                ' value 120 has H = 120 and the other six dimension columns NULL. The catalogue
                ' dimension row is matched on prontuario, main diameter and variant.
                Dim sql = "SELECT t.tipo_elemento, s.id_variable, v.nombre_variable, d.id_dimensiones, p.id_soporte,  e.id_tipo_elemento as id_tipo, p.id_diametro_ppal, s.id_elemento as id_elemento_soporte, s.id_prontuario, 
	IF(v.nombre_variable='L', s.valor_variable, Null) as L,
	IF(v.nombre_variable='H', s.valor_variable, Null) as H,
	IF(v.nombre_variable='A', s.valor_variable, Null) as A,
	IF(v.nombre_variable='B', s.valor_variable, Null) as B,
	IF(v.nombre_variable='e', s.valor_variable, Null) as e,
	IF(v.nombre_variable='alfa', s.valor_variable, Null) as alfa,
	IF(v.nombre_variable='beta', s.valor_variable, Null) as beta,
	p.peso, pr.definicion, s.unidades, p.revision_del_soporte, s.peso as peso_pz
    FROM gstpr_iso_sop_datos_soportes_proyecto AS s
		LEFT JOIN gstpr_iso_ing_variables_elementos_soporte AS v ON v.id_variable=s.id_variable
		LEFT JOIN gstpr_iso_sop_soportes_proyecto AS p ON p.id_soporte=s.id_soporte_proyecto
		LEFT JOIN gstpr_iso_ing_elementos_soporte AS e ON e.id_elemento_soporte=s.id_elemento
		LEFT JOIN gstpr_iso_ing_tipos_elementos_soportes AS t ON t.id_tipo_elemento=e.id_tipo_elemento
		LEFT JOIN gstpr_iso_ing_prontuario AS pr ON pr.id_prontuario=s.id_prontuario
		LEFT JOIN gstpr_iso_ing_dimensiones_elementos_soportes AS d ON d.id_prontuario=s.id_prontuario AND d.id_diametro_ppal=p.id_diametro_ppal and d.id_variante=p.id_variante
		WHERE p.id_soporte = " & id_soporte
                Dim adapter As New MySqlDataAdapter(sql, c.conexion)
                todosdatosfabricacion.Clear()
                adapter.Fill(todosdatosfabricacion)
            End If

        End If
        c.cerrarConexion()
        Return todosdatosfabricacion
    End Function

    ''' <summary>
    ''' Finds the latest revision of a project support by name, returning its id or -1 if no row has
    ''' that name. The result is also kept in id_soporte_proyecto.
    ''' </summary>
    Public Function GetExisteSoporteProyecto(nombre_soporte As String)
        Dim c As Conexion
        c = New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        Dim myReader As MySqlDataReader
        Dim sql As String = "SELECT id_soporte FROM gstpr_iso_sop_soportes_proyecto WHERE nombre = @nombre_soporte AND revision_del_soporte =(SELECT MAX(ss.revision_del_soporte) FROM gstpr_iso_sop_soportes_proyecto as ss WHERE ss.nombre = @nombre_soporte)"
        Dim adapter As New MySqlDataAdapter(sql, c.conexion)
        adapter.SelectCommand.Parameters.AddWithValue("@nombre_soporte", nombre_soporte)
        myReader = adapter.SelectCommand.ExecuteReader()
        If Not myReader.HasRows Then
            id_soporte_proyecto = -1
            myReader.Close()
        Else
            While myReader.Read()
                id_soporte_proyecto = IIf(IsDBNull(myReader("id_soporte")), -1, myReader("id_soporte"))
            End While
            myReader.Close()
        End If
        c.cerrarConexion()
        Return id_soporte_proyecto
    End Function


    ''' <summary>
    ''' id_isometrico is a String compared with -1 through numeric conversion. Deleted supports,
    ''' those with a fecha_elimina, are left out. Although the join is LEFT, the condition on
    ''' i.id_asunto drops supports with no isometric, because their id_asunto is NULL.
    ''' </summary>
    Public Function GetSoporteProyecto(id_isometrico As String)
        Dim c As Conexion
        c = New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        Dim where As String
        If id_isometrico = -1 Then
            where = ""
        Else : where = " AND s.id_isometrico = " & id_isometrico
        End If
        Dim sql As String = "SELECT s.id_soporte as codigo, s.nombre as nombre FROM gstpr_iso_sop_soportes_proyecto AS s
LEFT JOIN gstpr_iso_isometricos as i ON i.id_isometrico=s.id_isometrico
WHERE i.id_asunto = " & asunto & where & " AND s.fecha_elimina IS NULL ORDER BY nombre"
        Dim adapter As New MySqlDataAdapter(sql, c.conexion)
        todosSoportesProyecto.Clear()
        adapter.Fill(todosSoportesProyecto)
        c.cerrarConexion()
        Return todosSoportesProyecto
    End Function

    ''' <summary>
    ''' One of three related lists (isometrics, zones, support types), each narrowed by the other
    ''' two choices, with -1 meaning "any". No DISTINCT is used and every module and project support
    ''' of an isometric adds a join row, so the same isometric can appear several times.
    ''' </summary>
    Public Function GetIsometricosPrioridad(zona As Integer, tipo_soporte As Integer) As DataTable
        Dim c As Conexion
        c = New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        Dim where As String
        If zona = -1 Then
            where = ""
        Else : where = " AND m.id_modulo = " & zona
        End If
        Dim where2 As String
        If tipo_soporte = -1 Then
            where2 = ""
        Else : where2 = " AND ss.id_soporte = " & tipo_soporte
        End If

        Dim sql As String = "SELECT i.id_isometrico as codigo, i.cod_isometrico as nombre FROM gstpr_iso_isometricos AS i
LEFT JOIN gstpr_iso_modulo AS m ON m.id_isometrico=i.id_isometrico
LEFT JOIN gstpr_iso_sop_soportes_proyecto AS sp ON sp.id_isometrico=i.id_isometrico
LEFT JOIN gstpr_iso_ing_soportes_standar AS ss ON ss.id_soporte=sp.id_soporte_standart
WHERE id_asunto= " & asunto & where & where2 & " ORDER BY cod_isometrico"
        Dim adapter As New MySqlDataAdapter(sql, c.conexion)
        todosIsometricosPrioridad.Clear()
        adapter.Fill(todosIsometricosPrioridad)
        c.cerrarConexion()
        Return todosIsometricosPrioridad
    End Function
    ''' <summary>
    ''' Zones (modules) of the project, narrowed by isometric and support type. The rows are sorted
    ''' by isometric code, not by zone name.
    ''' </summary>
    Public Function GetZonasPrioridad(isometrico As Integer, tipo_soporte As Integer) As DataTable
        Dim c As Conexion
        c = New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        Dim where As String
        If isometrico = -1 Then
            where = ""
        Else : where = " AND i.id_isometrico = " & isometrico
        End If
        Dim where2 As String
        If tipo_soporte = -1 Then
            where2 = ""
        Else : where2 = " AND ss.id_soporte = " & tipo_soporte
        End If

        Dim sql As String = "SELECT m.id_modulo as codigo, m.modulo as nombre FROM gstpr_iso_modulo AS m
LEFT JOIN gstpr_iso_isometricos AS i ON m.id_isometrico=i.id_isometrico
LEFT JOIN gstpr_iso_sop_soportes_proyecto AS sp ON sp.id_isometrico=i.id_isometrico
LEFT JOIN gstpr_iso_ing_soportes_standar AS ss ON ss.id_soporte=sp.id_soporte_standart
WHERE id_asunto= " & asunto & where & where2 & " ORDER BY cod_isometrico"
        Dim adapter As New MySqlDataAdapter(sql, c.conexion)
        todosZonasPrioridad.Clear()
        adapter.Fill(todosZonasPrioridad)
        c.cerrarConexion()
        Return todosZonasPrioridad
    End Function
    ''' <summary>
    ''' Standard support types used in the project, narrowed by isometric and zone. As with the
    ''' other two lists, the join rows can repeat an entry.
    ''' </summary>
    Public Function GetTipoSoportePrioridad(isometrico As Integer, zona As Integer) As DataTable
        Dim c As Conexion
        c = New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        Dim where As String
        If isometrico = -1 Then
            where = ""
        Else : where = " AND i.id_isometrico = " & isometrico
        End If
        Dim where2 As String
        If zona = -1 Then
            where2 = ""
        Else : where2 = " AND m.id_modulo = " & zona
        End If

        Dim sql As String = "SELECT ss.id_soporte_ingenieria as codigo, ss.nombre_soporte as nombre FROM gstpr_iso_ing_soportes_standar AS ss
LEFT JOIN gstpr_iso_sop_soportes_proyecto AS sp ON sp.id_soporte_standart=ss.id_soporte
LEFT JOIN gstpr_iso_isometricos AS i ON i.id_isometrico=sp.id_isometrico
LEFT JOIN gstpr_iso_modulo AS m ON m.id_isometrico=i.id_isometrico
WHERE id_asunto= " & asunto & where & where2 & " ORDER BY cod_isometrico"
        Dim adapter As New MySqlDataAdapter(sql, c.conexion)
        todosTipoSoportePrioridad.Clear()
        adapter.Fill(todosTipoSoportePrioridad)
        c.cerrarConexion()
        Return todosTipoSoportePrioridad
    End Function
    ''' <summary>
    ''' Returns the fabrication order of a project support, or -1 if there is none. If several
    ''' orders exist, the last one read wins.
    ''' </summary>
    Public Function GetExisteOrdenFabricacion(id_soporte As Integer)
        Dim c As Conexion
        c = New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        Dim myReader As MySqlDataReader
        Dim sql As String = "SELECT id_orden_fabricacion_soportes FROM gstpr_iso_sop_orden_fabricacion WHERE id_soporte = " & id_soporte
        Dim adapter As New MySqlDataAdapter(sql, c.conexion)
        myReader = c.consulta(sql)
        If Not myReader.HasRows Then
            OrdenFabricacion = -1
            myReader.Close()
        Else
            While myReader.Read()
                OrdenFabricacion = IIf(IsDBNull(myReader("id_orden_fabricacion_soportes")), -1, myReader("id_orden_fabricacion_soportes"))
            End While
            myReader.Close()
        End If
        c.cerrarConexion()
        Return OrdenFabricacion
    End Function

    ''' <summary>
    ''' Every column of one fabrication order, returned as Object because no type is declared. An
    ''' unknown id gives an empty table.
    ''' </summary>
    Public Function GetDatosOrdenFabricacion(id_orden As Integer)
        Dim c As Conexion
        c = New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        Dim sql As String = "SELECT f.* 
FROM gstpr_iso_sop_orden_fabricacion AS f 
WHERE f.id_orden_fabricacion_soportes = " & id_orden
        Dim adapter As New MySqlDataAdapter(sql, c.conexion)
        DatosOrdenFabricacion.Clear()
        adapter.Fill(DatosOrdenFabricacion)
        c.cerrarConexion()
        Return DatosOrdenFabricacion
    End Function

    ''' <summary>
    ''' Orders that are not cancelled. The order number serves as both the code and the display
    ''' text.
    ''' </summary>
    Public Function GetOrdenFabricacion()
        Dim c As Conexion
        c = New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        Dim sql As String = "SELECT f.id_orden_fabricacion_soportes as codigo, f.id_orden_fabricacion_soportes as nombre
FROM gstpr_iso_sop_orden_fabricacion AS f 
WHERE f.fecha_cancelacion_fabricacion IS NULL"
        Dim adapter As New MySqlDataAdapter(sql, c.conexion)
        todosOrdenFabricacion.Clear()
        adapter.Fill(todosOrdenFabricacion)
        c.cerrarConexion()
        Return todosOrdenFabricacion
    End Function

    ''' <summary>
    ''' Maps an element of a support to its element type, or -1 if the element does not exist.
    ''' </summary>
    Public Function GetRecuperarTipoElemento(id_elemento_soporte As Integer)
        Dim c As Conexion
        c = New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        Dim myReader As MySqlDataReader
        Dim sql As String = "SELECT id_tipo_elemento FROM gstpr_iso_ing_elementos_soporte WHERE id_elemento_soporte = " & id_elemento_soporte
        Dim adapter As New MySqlDataAdapter(sql, c.conexion)
        myReader = c.consulta(sql)
        tipo_elemento = -1
        While myReader.Read()
            tipo_elemento = myReader("id_tipo_elemento")
        End While
        myReader.Close()
        c.cerrarConexion()
        Return tipo_elemento
    End Function
    ''' <summary>
    ''' Checks whether a standard support with this name, class and revision exists. Returns its id
    ''' or -1; the result is also stored in id_soporte_ingenieria.
    ''' </summary>
    Public Function GetExisteSoporteIngenieria(nombre_soporte As String, clase As Integer, revision As Integer)
        Dim c As Conexion
        c = New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        Dim myReader As MySqlDataReader
        Dim sql As String = "SELECT id_soporte_ingenieria FROM gstpr_iso_ing_soportes_standar WHERE nombre_soporte = @nombre_soporte AND id_clase = " & clase & " AND 
        id_revision = " & revision
        Dim adapter As New MySqlDataAdapter(sql, c.conexion)
        adapter.SelectCommand.Parameters.AddWithValue("@nombre_soporte", nombre_soporte)
        myReader = adapter.SelectCommand.ExecuteReader()
        If Not myReader.HasRows Then
            id_soporte_ingenieria = -1
            myReader.Close()
        Else
            While myReader.Read()
                id_soporte_ingenieria = IIf(IsDBNull(myReader("id_soporte_ingenieria")), -1, myReader("id_soporte_ingenieria"))
            End While
            myReader.Close()
        End If
        c.cerrarConexion()
        Return id_soporte_ingenieria
    End Function
    ''' <summary>
    ''' Same existence check for a variant, matched by support, name and revision. The result is
    ''' also kept in id_variante_soporte_ingenieria.
    ''' </summary>
    Public Function GetExisteVarianteSoporteIngenieria(id_soporte As Integer, nombre As String, revision As Integer)
        Dim c As Conexion
        c = New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        Dim myReader As MySqlDataReader
        Dim sql As String = "SELECT id_variante_soporte FROM gstpr_iso_ing_variante_soportes WHERE id_soporte = " & id_soporte & " AND nombre = @nombre 
        AND id_revision = " & revision
        Dim adapter As New MySqlDataAdapter(sql, c.conexion)
        adapter.SelectCommand.Parameters.AddWithValue("@nombre", nombre)
        myReader = adapter.SelectCommand.ExecuteReader()
        If Not myReader.HasRows Then
            id_variante_soporte_ingenieria = -1
            myReader.Close()
        Else
            While myReader.Read()
                id_variante_soporte_ingenieria = IIf(IsDBNull(myReader("id_variante_soporte")), -1, myReader("id_variante_soporte"))
            End While
            myReader.Close()
        End If
        c.cerrarConexion()
        Return id_variante_soporte_ingenieria
    End Function
    ''' <summary>
    ''' Turns a standard plus an ordinal (orden) into the id of that revision, or -1 if there is no
    ''' such revision.
    ''' </summary>
    Public Function GetRevisionStandart(id_standart As Integer, orden As Integer)
        Dim c As Conexion
        c = New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        Dim myReader As MySqlDataReader
        Dim sql As String = "SELECT id_revision_standar_ing FROM gstpr_iso_ing_revision_standar_ing WHERE id_standar = " & id_standart & " AND orden = " & orden
        Dim adapter As New MySqlDataAdapter(sql, c.conexion)
        myReader = c.consulta(sql)
        If Not myReader.HasRows Then
            revision_standart_ingenieria = -1
            myReader.Close()
        Else
            While myReader.Read()
                revision_standart_ingenieria = IIf(IsDBNull(myReader("id_revision_standar_ing")), -1, myReader("id_revision_standar_ing"))
            End While
            myReader.Close()
        End If
        c.cerrarConexion()
        Return revision_standart_ingenieria
    End Function
    ''' <summary>
    ''' Returns one row per applicable diameter × element of the variant × variable of that
    ''' element's type. For example, 2 diameters and one element with 3 variables give 6 rows.
    ''' Because the joins are LEFT, a diameter with no elements still gives one row with NULL
    ''' element columns.
    ''' </summary>
    Public Function GetExcelNuevaPlantilla(id_soporte As Integer, id_variante As Integer) As DataTable
        Dim c As Conexion
        c = New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        Dim sql As String = "SELECT d.id_diametro, i.diametro_pulgadas, e.id_tipo_elemento, t.tipo_elemento, v.id_variable, v.nombre_variable, e.id_elemento_soporte as elemento
FROM gstpr_iso_ing_diametros_aplicacion AS d
LEFT JOIN gstpr_iso_diametros AS i ON i.id_diametro=d.id_diametro
LEFT JOIN gstpr_iso_ing_elementos_soporte AS e ON e.id_soporte_standart=d.id_soporte AND e.id_variante=d.id_variante
LEFT JOIN gstpr_iso_ing_tipos_elementos_soportes AS t ON t.id_tipo_elemento=e.id_tipo_elemento
LEFT JOIN gstpr_iso_ing_variables_elementos_soporte AS v ON v.id_tipo_elemento=t.id_tipo_elemento
WHERE d.id_soporte = " & id_soporte & " AND d.id_variante = " & id_variante
        Dim adapter As New MySqlDataAdapter(sql, c.conexion)
        todosExcelNuevaPlantilla.Clear()
        adapter.Fill(todosExcelNuevaPlantilla)
        c.cerrarConexion()
        Return todosExcelNuevaPlantilla
    End Function
    ''' <summary>
    ''' Lines of the project, shown as "line-diameter'-specification". The tripled quote in the SQL
    ''' produces a literal apostrophe as the inch mark, for example "L100-2'-A1". GROUP BY collapses
    ''' a line's isometrics into one row, so the diameter and specification shown come from one of
    ''' them.
    ''' </summary>
    Public Function GetLineasFiltro(id_isometrico As Integer) As DataTable
        Dim c As Conexion
        c = New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If

        Dim sql As String = "SELECT
concat(l.linea, '-', d.diametro_pulgadas,'''-', e.especificacion) AS nombre,
l.id_linea as codigo
FROM gstpr_iso_linea as l
INNER JOIN gstpr_iso_isometricos as i on i.id_linea=l.id_linea
LEFT JOIN gstpr_iso_diametros as d on d.id_diametro=i.id_diametro 
LEFT JOIN gstpr_iso_especificacion as e on e.id_especificacion=i.id_especificacion
where l.asunto= " & asunto & " GROUP BY l.id_linea ORDER BY nombre"

        Dim adapter As New MySqlDataAdapter(sql, c.conexion)
        todosLineas.Clear()
        adapter.Fill(todosLineas)
        c.cerrarConexion()
        Return todosLineas
    End Function

    ''' <summary>
    ''' Diameter ids that apply to one support type and variant. The type argument is matched
    ''' against id_soporte.
    ''' </summary>
    Public Function GetDiametrosPlanillas(type As Integer, variante As Integer) As DataTable
        Dim c As Conexion
        c = New Conexion
        If Not c.isOpen Then
            c.abrirConexion()
        End If
        Dim sql As String = "SELECT d.id_diametro FROM gstpr_iso_ing_diametros_aplicacion as d 
WHERE d.id_soporte = " & type & " AND id_variante = " & variante
        Dim adapter As New MySqlDataAdapter(sql, c.conexion)
        todosDiametrosPlanillas.Clear()
        adapter.Fill(todosDiametrosPlanillas)
        c.cerrarConexion()
        Return todosDiametrosPlanillas
    End Function
End Class
