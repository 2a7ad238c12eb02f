Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports MySqlConnector

''' <summary>
''' Write-side data layer for the NorlalorWeldingBook form. Each public function creates its own
''' Conexion, runs MySQL statements, closes the connection, and usually returns a status message or
''' a new row id. Text values go through @ parameters, while ids are concatenated as literals, with
''' -1 meaning "not given". Most edits are versioned rather than done in place: the old row is
''' stamped with a remover and a date, a new row is inserted, and a reasignar_* function then moves
''' dependent rows from the old id to the new one.
''' </summary>
Public Class InsertNorlalorWeldingBook

    ''' <summary>
    ''' Id of the acting user. It is concatenated unquoted into SQL as the creator, modifier,
    ''' annuller or remover of rows, so it has to be a numeric string or the statements will not
    ''' parse.
    ''' </summary>
    Public _auth_id As String
    Public _permisos As ArrayList
    ''' <summary>
    ''' Scope id written to the id_asunto / asunto columns of isometrics, circuits, remesas,
    ''' informes, coladas and lookup rows. The Nuevo* lookups also use it as a filter when searching
    ''' for an existing name.
    ''' </summary>
    Public asunto As Integer
    ''' <summary>
    ''' Client id. It is the cliente filter and insert value in NuevoSystem, NuevoUnidad,
    ''' NuevoModulo and NuevoLinea, and it is passed on to every ConsultasNorlalorWeldingBook
    ''' created here.
    ''' </summary>
    Public id_cliente As Integer
    ''' <summary>
    ''' Written to id_obra_generica / obra_generica columns, and to the centro column in the scoped
    ''' lookups. NuevoHoja stores it but does not filter on it.
    ''' </summary>
    Public _obra_generica As Integer
    ''' <summary>
    ''' Shared scratch table. GetDuplicarIsometrico and Uniones_Isometrico_Duplicado each clear it
    ''' and refill it with the live union ids of a source isometric, so a later call replaces the
    ''' contents left by an earlier one.
    ''' </summary>
    Private UnionesIsometricoDuplicado As New DataTable

    ''' <summary>
    ''' Every argument arrives as a String and is converted implicitly to the Integer fields, so a
    ''' non-numeric asunto, id_cliente or obra_generica throws an InvalidCastException here. The
    ''' wm_* functions rebuild ConsultasNorlalorWeldingBook with this same argument order.
    ''' </summary>
    Public Sub New(asunto As String, _auth_id As String, id_cliente As String, obra_generica As String)
        Me.asunto = asunto
        Me._auth_id = _auth_id
        Me.id_cliente = id_cliente
        Me._obra_generica = obra_generica
    End Sub

    ''' <summary>
    ''' Dispatches on accion: 1 creates, 2 edits (as a new version), 3 annuls, 4 removes and 5
    ''' un-annuls an isometric. Id arguments use -1 for SQL Null, observaciones "" means NULL, and
    ''' fecha_anular "#" means NULL. On success the function returns a Spanish message naming
    ''' cod_isometrico. After a caught error in cases 1–4, or for an accion outside 1–5, it falls
    ''' through to Return descrip, which is Nothing.
    ''' </summary>
    Public Function isometrico(ByVal accion As Integer, ByVal id_isometrico As Integer, ByVal cod_isometrico As String, ByVal revision As Integer, ByVal observaciones As String, ByVal id_diametro As Integer, ByVal id_system As Integer,
                               ByVal id_unidad As Integer, ByVal id_modulo As Integer, ByVal id_linea As Integer, ByVal id_hoja As Integer, ByVal id_categoria As Integer, ByVal id_servicio As Integer,
                               ByVal id_especificacion As Integer, ByVal id_material As Integer, ByVal plano As String, ByVal observ_revision As String, ByVal empleado_anular As Integer, ByVal fecha_anular As String) As String

        Dim sql As String
        Dim descrip As String

        Dim conexion As New Conexion
        If conexion.isOpen = False Then conexion.abrirConexion()

        Select Case accion
            Case 1
                Try
                    ' The transaction is stored in conexion.mytrans, where the Commit and Rollback
                    ' below find it. The header insert and its revision insert are committed
                    ' together by a single Commit, and any exception before that point goes to the
                    ' Rollback in the catch.
                    conexion.mytrans = conexion.conexion.BeginTransaction

                    ' Ids become literals, with IIf turning -1 into the keyword Null. For example,
                    ' id_system = -1 and id_unidad = 4 give "..., Null, 4, ...". id_diametro has
                    ' no -1 check and is written as given. Creator and creation date come from
                    ' _auth_id and the server's Now(), and asunto and obra come from this object's
                    ' fields rather than from the arguments.
                    sql = "INSERT INTO gstpr_iso_isometricos (cod_isometrico, id_diametro, id_system, id_unidad, id_modulo, id_linea, id_hoja, id_empleado_crear, fecha_creacion, id_asunto, " & vbCrLf &
                           "id_obra_generica, id_categoria, id_servicio, id_especificacion, id_material, plano, Observaciones, empleado_anular, fecha_anular) VALUES (@cod_isometrico, " & id_diametro & ", " &
                           IIf(id_system = -1, "Null", id_system) & ", " & vbCrLf &
                           IIf(id_unidad = -1, "Null", id_unidad) & ", " & IIf(id_modulo = -1, "Null", id_modulo) & ", " & IIf(id_linea = -1, "Null", id_linea) & ", " & IIf(id_hoja = -1, "Null", id_hoja) & ", " & vbCrLf &
                    _auth_id & ", Now(), " & asunto & ", " & _obra_generica & ", " & IIf(id_categoria = -1, "Null", id_categoria) & ", " & IIf(id_servicio = -1, "Null", id_servicio) & ", " & vbCrLf &
                    IIf(id_especificacion = -1, "Null", id_especificacion) & ", " & IIf(id_material = -1, "Null", id_material) & ", @plano, " &
                    "@observaciones, " & vbCrLf &
                    IIf(empleado_anular = -1, "Null", empleado_anular) & ", @fecha_anular)"

                    ' Parameters are name/value pairs in order. observaciones "" and fecha_anular
                    ' "#" are turned into DBNull before binding; cod_isometrico and plano are
                    ' bound unchanged.
                    conexion.manipuladorDatos(sql, "@cod_isometrico", cod_isometrico, "@plano", plano, "@observaciones", IIf(observaciones = "", DBNull.Value, observaciones), "@fecha_anular", IIf(fecha_anular = "#", DBNull.Value, fecha_anular))

                    ' The id of the header just inserted is read from Conexion for this table. It
                    ' keys the revision row below and is the target for re-pointing child rows in
                    ' cases 2 and 5.
                    Dim ultimo_id As Integer = conexion.ultimo_id("gstpr_iso_isometricos")

                    ' The revision number comes from the caller and fecha_revision is server time.
                    ' observ_revision is bound as given, without the "" to DBNull mapping used for
                    ' observaciones.
                    sql = "INSERT INTO gstpr_iso_revision (id_isometrico, revision, fecha_revision, observaciones) VALUES (" & ultimo_id & ", " & revision & ", Now(), @observ_revision)"
                    conexion.manipuladorDatos(sql, "@observ_revision", observ_revision)

                    conexion.mytrans.Commit()
                    conexion.cerrarConexion()

                    Return "El isometrico " & cod_isometrico & " ha sido creado"

                Catch ex As Exception
                    ' Rollback undoes everything run under mytrans since BeginTransaction. The
                    ' error is only shown in a MsgBox, so the caller receives Nothing instead of a
                    ' message.
                    conexion.mytrans.Rollback()
                    conexion.cerrarConexion()
                    MsgBox("Error numero: " & Err.Number & Err.Description)
                End Try

            ' Editing is versioned. The current row is stamped as modified and as removed by the
            ' user, a complete new row is inserted from the arguments together with a revision
            ' row, and after the commit all dependent rows are moved from the old id to the new
            ' one.
            Case 2
                'EDITAR
                Try

                    conexion.mytrans = conexion.conexion.BeginTransaction


                    ' The old row stays in the table as history, carrying both the modify stamp
                    ' and the remove stamp with the same user and time.
                    sql = "UPDATE gstpr_iso_isometricos SET empleado_modificar = " & _auth_id & ", fecha_modificar = Now(), id_empleado_eliminar = " & _auth_id & ", fecha_eliminar = Now() WHERE id_isometrico = " & id_isometrico
                    conexion.manipuladorDatos(sql)

                    ' Same column list and -1 to Null mapping as in case 1. Nothing is copied from
                    ' the old row, so every attribute has to be sent again: an id sent as -1
                    ' becomes Null in the new version instead of keeping its old value.
                    sql = "INSERT INTO gstpr_iso_isometricos (cod_isometrico, id_diametro, id_system, id_unidad, id_modulo, id_linea, id_hoja, id_empleado_crear, fecha_creacion, id_asunto, " & vbCrLf &
                           "id_obra_generica, id_categoria, id_servicio, id_especificacion, id_material, plano, Observaciones, empleado_anular, fecha_anular) VALUES (@cod_isometrico, " & id_diametro & ", " &
                           IIf(id_system = -1, "Null", id_system) & ", " & vbCrLf &
                           IIf(id_unidad = -1, "Null", id_unidad) & ", " & IIf(id_modulo = -1, "Null", id_modulo) & ", " & IIf(id_linea = -1, "Null", id_linea) & ", " & IIf(id_hoja = -1, "Null", id_hoja) & ", " & vbCrLf &
                    _auth_id & ", Now(), " & asunto & ", " & _obra_generica & ", " & IIf(id_categoria = -1, "Null", id_categoria) & ", " & IIf(id_servicio = -1, "Null", id_servicio) & ", " & vbCrLf &
                    IIf(id_especificacion = -1, "Null", id_especificacion) & ", " & IIf(id_material = -1, "Null", id_material) & ", @plano, " &
                    "@observaciones, " & vbCrLf &
                    IIf(empleado_anular = -1, "Null", empleado_anular) & ", @fecha_anular)"

                    conexion.manipuladorDatos(sql, "@cod_isometrico", cod_isometrico, "@plano", plano, "@observaciones", IIf(observaciones = "", DBNull.Value, observaciones), "@fecha_anular", IIf(fecha_anular = "#", DBNull.Value, fecha_anular))

                    ' The new version's id. It is passed to reasignar_isometrico_al_modificarlo
                    ' below as the target for unions, spools, remesa data and assignments.
                    Dim ultimo_id As Integer = conexion.ultimo_id("gstpr_iso_isometricos")

                    sql = "INSERT INTO gstpr_iso_revision (id_isometrico, revision, fecha_revision, observaciones) VALUES (" & ultimo_id & ", " & revision & ", Now(), @observ_revision)"
                    conexion.manipuladorDatos(sql, "@observ_revision", observ_revision)

                    conexion.mytrans.Commit()
                    conexion.cerrarConexion()

                    ' Runs only after the Commit, with its own connection and transaction, so the
                    ' version switch and the re-pointing succeed or fail separately. The id it
                    ' returns (the new one, or Nothing after its own error) is shown in TextBox4
                    ' of the NorlalorWeldingBook form.
                    NorlalorWeldingBook.TextBox4.Text = reasignar_isometrico_al_modificarlo(id_isometrico, ultimo_id)

                    Return "El isometrico " & cod_isometrico & " ha sido modificado"

                Catch ex As Exception
                    conexion.mytrans.Rollback()
                    conexion.cerrarConexion()
                    MsgBox("Error numero: " & Err.Number & Err.Description)
                End Try

            ' Annulling stamps empleado_anular and fecha_anular on the existing row only. No new
            ' version is created and no dependent rows move; case 5 reverses it.
            Case 3
                'ANULAR
                Try
                    conexion.mytrans = conexion.conexion.BeginTransaction

                    sql = "UPDATE gstpr_iso_isometricos SET empleado_anular = " & _auth_id & ", fecha_anular = Now() WHERE id_isometrico = " & id_isometrico
                    conexion.manipuladorDatos(sql)

                    conexion.mytrans.Commit()
                    conexion.cerrarConexion()

                    Return "El isometrico " & cod_isometrico & " ha sido anulado"

                Catch ex As Exception
                    conexion.mytrans.Rollback()
                    conexion.cerrarConexion()
                    MsgBox("Error numero: " & Err.Number & Err.Description)
                End Try
            Case 4
                'ELIMINAR
                Try
                    conexion.mytrans = conexion.conexion.BeginTransaction

                    ' Removal stamps id_empleado_eliminar and fecha_eliminar on the row in place.
                    ' The row is neither deleted nor copied.
                    sql = "UPDATE gstpr_iso_isometricos SET id_empleado_eliminar = " & _auth_id & ", fecha_eliminar = Now() WHERE id_isometrico = " & id_isometrico

                    conexion.mytrans.Commit()
                    conexion.manipuladorDatos(sql)
                    conexion.cerrarConexion()

                    Return "El isometrico " & cod_isometrico & " ha sido eliminado"
                Catch ex As Exception
                    conexion.mytrans.Rollback()
                    conexion.cerrarConexion()
                    MsgBox("Error numero: " & Err.Number & Err.Description)
                End Try

            ' Un-annulling reuses the edit path. The annulled row is stamped as modified and
            ' removed, and a new version is inserted from the arguments. With empleado_anular = -1
            ' and fecha_anular = "#", the new version carries no annulment.
            Case 5
                'DESANULAR

                Try
                    conexion.mytrans = conexion.conexion.BeginTransaction

                    sql = "UPDATE gstpr_iso_isometricos SET empleado_modificar = " & _auth_id & ", fecha_modificar = Now(), id_empleado_eliminar = " & _auth_id & ", fecha_eliminar = Now() WHERE id_isometrico = " & id_isometrico
                    conexion.manipuladorDatos(sql)

                    sql = "INSERT INTO gstpr_iso_isometricos (cod_isometrico, id_diametro, id_system, id_unidad, id_modulo, id_linea, id_hoja, id_empleado_crear, fecha_creacion, id_asunto, " & vbCrLf &
                           "id_obra_generica, id_categoria, id_servicio, id_especificacion, id_material, plano, Observaciones, empleado_anular, fecha_anular) VALUES (@cod_isometrico, " & id_diametro & ", " &
                           IIf(id_system = -1, "Null", id_system) & ", " & vbCrLf &
                           IIf(id_unidad = -1, "Null", id_unidad) & ", " & IIf(id_modulo = -1, "Null", id_modulo) & ", " & IIf(id_linea = -1, "Null", id_linea) & ", " & IIf(id_hoja = -1, "Null", id_hoja) & ", " & vbCrLf &
                    _auth_id & ", Now(), " & asunto & ", " & _obra_generica & ", " & IIf(id_categoria = -1, "Null", id_categoria) & ", " & IIf(id_servicio = -1, "Null", id_servicio) & ", " & vbCrLf &
                    IIf(id_especificacion = -1, "Null", id_especificacion) & ", " & IIf(id_material = -1, "Null", id_material) & ", @plano, " &
                    "@observaciones, " & vbCrLf &
                    IIf(empleado_anular = -1, "Null", empleado_anular) & ", @fecha_anular)"

                    conexion.manipuladorDatos(sql, "@cod_isometrico", cod_isometrico, "@plano", plano, "@observaciones", IIf(observaciones = "", DBNull.Value, observaciones), "@fecha_anular", IIf(fecha_anular = "#", DBNull.Value, fecha_anular))

                    Dim ultimo_id As Integer = conexion.ultimo_id("gstpr_iso_isometricos")

                    sql = "INSERT INTO gstpr_iso_revision (id_isometrico, revision, fecha_revision, observaciones) VALUES (" & ultimo_id & ", " & revision & ", Now(), @observ_revision)"
                    conexion.manipuladorDatos(sql, "@observ_revision", observ_revision)

                    conexion.mytrans.Commit()
                    conexion.cerrarConexion()

                    ' Dependent rows are moved to the new version as in case 2, but the returned
                    ' id is not written to the form here.
                    reasignar_isometrico_al_modificarlo(id_isometrico, ultimo_id)

                    Return "El isometrico " & cod_isometrico & " ha sido desanulado"

                Catch ex As Exception
                    conexion.mytrans.Rollback()
                    conexion.cerrarConexion()
                    ' Only this case reports an error through the return value instead of a
                    ' MsgBox. The Rollback has already run at this point.
                    descrip = "Error numero: " & Err.Number & Err.Description
                End Try
        End Select
        ' Reached only after a caught error or an accion outside 1–5. descrip holds text only
        ' after the case 5 catch.
        Return descrip
    End Function
    ''' <summary>
    ''' Same accion codes as isometrico, applied to unions in gstpr_iso_union, and none of these
    ''' branches opens a transaction. id_union is a String concatenated into WHERE clauses and into
    ''' the reasignar call. revision_modificar is the revision id stored as id_revision_creacion on
    ''' new rows and as id_revision_eliminacion on the row being superseded.
    ''' </summary>
    Public Function union(ByVal accion As Integer, ByVal id_union As String, ByVal cod_union As String, ByVal id_isometrico As Integer, ByVal id_diametro As Integer, ByVal observaciones As String,
                          ByVal id_tipo_union As Integer, ByVal id_zona_trabajo As Integer, ByVal id_schedule As Integer, ByVal id_rating As Integer, ByVal id_material As Integer,
                          ByVal id_circuito As Integer, ByVal spool As Integer, ByVal pieza1 As Integer, ByVal pieza2 As Integer, ByVal Tie_in As String, ByVal pulgadas_equiv As Decimal,
                          ByVal revision_modificar As Integer, ByVal empleado_anular As Integer, ByVal fecha_anular As [String], ByVal union_critica As Integer, ByVal tipo_conexion As Integer) As String

        Dim sql As String
        Dim descrip As String

        Dim conexion As New Conexion
        If conexion.isOpen = False Then conexion.abrirConexion()

        Select Case accion
            Case 1
                Try

                    ' pulgadas_equiv is a Decimal. Its ToString follows the current culture, so a
                    ' comma separator is replaced by a dot to make a SQL literal: 2,5 becomes 2.5.
                    ' When the value is -1, IIf yields "Null", which passes through Replace
                    ' unchanged. cod_union, observaciones, Tie_in and fecha_anular are the only
                    ' bound parameters.
                    sql = "INSERT INTO gstpr_iso_union (cod_union, id_isometrico, id_diametro, Observaciones, id_tipo_union, id_zona_trabajo, id_schedule, id_rating, id_material, id_circuito, spool, " & vbCrLf &
                "Pieza1, Pieza2, Tie_in, pulgadas_equivalentes, id_revision_creacion, empleado_crear, fecha_creacion, empleado_anular, fecha_anular, id_union_critica, id_tipo_conexion) VALUES (@cod_union, " & vbCrLf &
                id_isometrico & ", " & IIf(id_diametro = -1, "Null", id_diametro) & ", @observaciones" &
                ", " & IIf(id_tipo_union = -1, "Null", id_tipo_union) & ", " & vbCrLf &
                IIf(id_zona_trabajo = -1, "Null", id_zona_trabajo) & ", " & IIf(id_schedule = -1, "Null", id_schedule) & ", " & IIf(id_rating = -1, "Null", id_rating) & ", " & IIf(id_material = -1, "Null", id_material) & ", " & vbCrLf &
                IIf(id_circuito = -1, "Null", id_circuito) & ", " & IIf(spool = -1, "Null", spool) & ", " & IIf(pieza1 = -1, "Null", pieza1) & ", " & IIf(pieza2 = -1, "Null", pieza2) &
                ", " & vbCrLf & "@Tie_in, " & IIf(pulgadas_equiv = -1, "Null", pulgadas_equiv).ToString.Replace(",", ".") & ", " & IIf(revision_modificar = -1, "Null", revision_modificar) & ", " & vbCrLf &
                _auth_id & ", Now(), " & IIf(empleado_anular = -1, "Null", empleado_anular) & ", @fecha_anular, " & IIf(union_critica = -1, "Null", union_critica) & ", " & vbCrLf &
                IIf(tipo_conexion = -1, "Null", tipo_conexion) & ")"

                    ' Empty observaciones and Tie_in, and a fecha_anular of "#", are bound as
                    ' DBNull.
                    conexion.manipuladorDatos(sql, "@cod_union", cod_union, "@observaciones", IIf(observaciones = "", DBNull.Value, observaciones), "@Tie_in", IIf(Tie_in = "", DBNull.Value, Tie_in), "@fecha_anular", IIf(fecha_anular = "#", DBNull.Value, fecha_anular))

                    Dim ultimo_id As Integer = conexion.ultimo_id("gstpr_iso_union")
                    conexion.cerrarConexion()

                    ' Even on create, the id_union argument is used as the old id. Any remesa
                    ' data, test results, repetitions or production rows that reference that value
                    ' are moved to the new union, and the new id is shown in TextBox6.
                    NorlalorWeldingBook.TextBox6.Text = reasignar_union_al_modificarlo(id_union, ultimo_id)

                    Return "La Unión " & cod_union & " ha sido creada"
                Catch ex As Exception
                    conexion.cerrarConexion()
                    MsgBox("Error numero: " & Err.Number & Err.Description)
                End Try


            Case 2
                'EDITAR
                Try
                    ' The superseded row records who modified and removed it, when, and which
                    ' revision removed it. Null is used when revision_modificar is -1.
                    sql = "UPDATE gstpr_iso_union SET empleado_modificar = " & _auth_id & ", fecha_modificar = Now(), id_revision_eliminacion = " & IIf(revision_modificar = -1, "Null", revision_modificar) & ", " & vbCrLf &
                        "id_empleado_eliminar = " & _auth_id & ", fecha_eliminar = Now() WHERE id_union = " & id_union
                    conexion.manipuladorDatos(sql)
                    ' The new version is an INSERT ... SELECT from the old row, so each -1
                    ' argument keeps the old column value because IIf emits the column name
                    ' instead of a literal. For example, id_schedule = -1 copies the old
                    ' id_schedule, while 7 writes 7. Observaciones and Tie_in keep their old text
                    ' only when the argument is Nothing; any string, including "", replaces it.
                    ' pulgadas_equivalentes has no keep option and is written from the argument.
                    ' id_cod_repeticion is always carried over.
                    sql = "INSERT INTO gstpr_iso_union (cod_union, id_isometrico, id_diametro, Observaciones, id_tipo_union, id_zona_trabajo, id_schedule, id_rating, id_material, id_circuito, " & vbCrLf &
                        "spool, Pieza1, Pieza2, Tie_in, pulgadas_equivalentes, id_revision_creacion, empleado_crear, fecha_creacion, id_cod_repeticion, id_union_critica, id_tipo_conexion) SELECT @cod_union, " & vbCrLf &
                        "id_isometrico, " & IIf(id_diametro = -1, "id_diametro", id_diametro) & ", " & IIf(IsNothing(observaciones), "Observaciones", "@observaciones") & ", " & IIf(id_tipo_union = -1, "id_tipo_union", id_tipo_union) & ", " & vbCrLf &
                        "" & IIf(id_zona_trabajo = -1, "id_zona_trabajo", id_zona_trabajo) & ", " & IIf(id_schedule = -1, "id_schedule", id_schedule) & ", " & IIf(id_rating = -1, "id_rating", id_rating) & ", " & vbCrLf &
                        "" & IIf(id_material = -1, "id_material", id_material) & ", " & IIf(id_circuito = -1, "id_circuito", id_circuito) & ", " & IIf(spool = -1, "spool", spool) & ", " & IIf(pieza1 = -1, "Pieza1", pieza1) & ", " & IIf(pieza2 = -1, "Pieza2", pieza2) & ", " & vbCrLf &
                        "" & IIf(IsNothing(Tie_in), "Tie_in", "@Tie_in") & ", " & pulgadas_equiv.ToString.Replace(",", ".") & ", " & IIf(revision_modificar = -1, "Null", revision_modificar) & ", " & _auth_id & ", Now(), id_cod_repeticion, " & vbCrLf &
                        "" & IIf(union_critica = -1, "id_union_critica", union_critica) & ", " & IIf(tipo_conexion = -1, "id_tipo_conexion", tipo_conexion) & " FROM gstpr_iso_union " &
                            "WHERE id_union = " & id_union
                    ' Unlike create, these parameters are bound without any "" to DBNull mapping,
                    ' and fecha_anular is not part of this statement.
                    conexion.manipuladorDatos(sql, "@cod_union", cod_union, "@observaciones", observaciones, "@Tie_in", Tie_in)

                    Dim ultimo_id As Integer = conexion.ultimo_id("gstpr_iso_union")
                    conexion.cerrarConexion()

                    ' Test results, remesa data, repetitions and production of the superseded
                    ' union are moved to the new version, whose id is shown in TextBox6.
                    NorlalorWeldingBook.TextBox6.Text = reasignar_union_al_modificarlo(id_union, ultimo_id)

                    Return "La Unión " & cod_union & " ha sido modificada"
                Catch ex As Exception
                    conexion.cerrarConexion()
                    MsgBox("Error numero: " & Err.Number & Err.Description)
                End Try

            Case 3
                'ANULAR
                Try
                    ' Annulment is stamped on the union in place. No version is created and
                    ' nothing is re-pointed.
                    sql = "UPDATE gstpr_iso_union SET empleado_anular = " & _auth_id & ", fecha_anular = Now() WHERE id_union = " & id_union

                    conexion.manipuladorDatos(sql)
                    conexion.manipuladorDatos(sql)
                    conexion.cerrarConexion()

                    Return "La Unión " & cod_union & " ha sido anulada"
                Catch ex As Exception
                    conexion.cerrarConexion()
                    MsgBox("Error numero: " & Err.Number & Err.Description)
                End Try

            Case 4
                'ELIMINAR
                Try
                    ' Removal stamps id_empleado_eliminar and fecha_eliminar on the union in
                    ' place, leaving the row in the table.
                    sql = "UPDATE gstpr_iso_union SET id_empleado_eliminar = " & _auth_id & ", fecha_eliminar = Now() WHERE id_union = " & id_union

                    conexion.manipuladorDatos(sql)
                    conexion.manipuladorDatos(sql)

                    conexion.cerrarConexion()

                    Return "La Unión " & cod_union & " ha sido eliminada"
                Catch ex As Exception
                    conexion.cerrarConexion()
                    MsgBox("Error numero: " & Err.Number & Err.Description)
                End Try

            ' Un-annulling copies the old row through INSERT ... SELECT. cod_union comes from the
            ' old row, not from the argument. Observaciones and Tie_in are set to Null, the
            ' annulment columns are left out of the column list, and the creation revision is
            ' taken from revision_modificar.
            Case 5
                'DESANULAR

                Try
                    sql = "UPDATE gstpr_iso_union SET empleado_modificar = " & _auth_id & ", fecha_modificar = Now(), id_empleado_eliminar = " & _auth_id & ", fecha_eliminar = Now() WHERE id_union = " & id_union
                    conexion.manipuladorDatos(sql)

                    sql = "INSERT INTO gstpr_iso_union (cod_union, id_isometrico, id_diametro, Observaciones, id_tipo_union, id_zona_trabajo, id_schedule, id_rating, id_material, id_circuito, spool, Pieza1, Pieza2, " & vbCrLf &
                        "Tie_in, pulgadas_equivalentes, id_revision_creacion, empleado_crear, fecha_creacion, id_cod_repeticion, id_union_critica, id_tipo_conexion) SELECT cod_union, id_isometrico, id_diametro, Null, id_tipo_union, id_zona_trabajo, id_schedule, id_rating, " & vbCrLf &
                        "id_material, id_circuito, spool, Pieza1, Pieza2, Null, pulgadas_equivalentes, " & IIf(revision_modificar = -1, "Null", revision_modificar) & ", " & _auth_id & ", Now(), id_cod_repeticion, id_union_critica, id_tipo_conexion" & vbCrLf &
                        "FROM gstpr_iso_union WHERE id_union = " & id_union

                    conexion.manipuladorDatos(sql)

                    Dim ultimo_id As Integer = conexion.ultimo_id("gstpr_iso_union")
                    conexion.cerrarConexion()

                    ' The new copy takes over the dependent rows of the annulled union, and its id
                    ' is shown in TextBox6.
                    NorlalorWeldingBook.TextBox6.Text = reasignar_union_al_modificarlo(id_union, ultimo_id)

                    Return "La Unión " & cod_union & " ha sido desanulada"
                Catch ex As Exception
                    conexion.cerrarConexion()
                    descrip = "Error numero:  " & Err.Number & Err.Description
                End Try

        End Select
        Return descrip
    End Function

    ''' <summary>
    ''' Same accion scheme for test circuits in gstpr_calidad_circuitos, without transactions. On
    ''' create, "#" means NULL for agrupacion, presion and fecha_prueba, and "" means NULL for
    ''' Observaciones. On edit and un-annul, the string "-1" keeps the old agrupacion, and "#" keeps
    ''' the old presion or observaciones.
    ''' </summary>
    Public Function circuito(ByVal accion As Integer, ByVal id_circuito As Integer, ByVal numero_circuito As String, ByVal agrupacion_1 As String, ByVal agrupacion_2 As String,
                             ByVal Observaciones As String, ByVal presion As String, ByVal tipo_prueba As Integer, ByVal fecha_prueba As String, ByVal prueba_realizada As Integer, ByVal empleado_anular As Integer, ByVal fecha_anular As String) As String

        Dim sql As String
        Dim descrip As String

        Dim conexion As New Conexion
        If conexion.isOpen = False Then conexion.abrirConexion()

        Select Case accion
            Case 1
                Try
                    ' tipo_prueba and prueba_realizada of -1 become Null. The asunto and obra come
                    ' from this object, and the creator and date come from _auth_id and Now().
                    sql = "INSERT INTO gstpr_calidad_circuitos (numero_circuito, agrupacion_01, agrupacion_02, presion, tipo_prueba, prueba_realizada, fecha_prueba, observaciones, empleado_crear, fecha_crear, " & vbCrLf &
                    "id_asunto, id_obra_generica) VALUES (@numero_circuito, @agrupacion_1, @agrupacion_2, " & vbCrLf &
                    "@presion, " & IIf(tipo_prueba = -1, "Null", tipo_prueba) & ", " & IIf(prueba_realizada = -1, "Null", prueba_realizada) & ", " & vbCrLf &
                    "@fecha_prueba, @Observaciones, " & _auth_id & ", Now(), " & vbCrLf &
                    asunto & ", " & _obra_generica & ")"
                    conexion.manipuladorDatos(sql, "@numero_circuito", numero_circuito, "@agrupacion_1", IIf(agrupacion_1 = "#", DBNull.Value, agrupacion_1), "@agrupacion_2", IIf(agrupacion_2 = "#", DBNull.Value, agrupacion_2), "@presion", IIf(presion = "#", DBNull.Value, presion), "@fecha_prueba", IIf(fecha_prueba = "#", DBNull.Value, fecha_prueba), "@Observaciones", IIf(Observaciones = "", DBNull.Value, Observaciones))

                    Dim ultimo_id As Integer = conexion.ultimo_id("gstpr_calidad_circuitos")
                    conexion.cerrarConexion()

                    ' On create, unions and circuit assignments that reference the id_circuito
                    ' argument are re-pointed to the new circuit. The new id goes into TextBox6,
                    ' the same box the union functions write to.
                    NorlalorWeldingBook.TextBox6.Text = reasignar_circuito_al_modificarlo(id_circuito, ultimo_id)

                    Return "El circuito " & numero_circuito & " ha sido creado"
                Catch ex As Exception
                    conexion.cerrarConexion()
                    MsgBox("Error numero: " & Err.Number & Err.Description)
                End Try

            Case 2
                'EDITAR
                Try
                    ' The current circuit row is stamped as modified and removed before its
                    ' replacement is inserted.
                    sql = "UPDATE gstpr_calidad_circuitos SET empleado_modificar = " & _auth_id & ", fecha_modificar = Now(), empleado_eliminar = " & _auth_id & ", fecha_eliminar = Now() WHERE id_circuito = " & id_circuito
                    conexion.manipuladorDatos(sql)

                    ' Each field takes either the old column or the new value. agrupacion_1 = "-1"
                    ' keeps agrupacion_01, presion = "#" keeps presion, Observaciones = "#" keeps
                    ' observaciones, and tipo_prueba = -1 keeps the old tipo_prueba. fecha_prueba
                    ' follows prueba_realizada: with prueba_realizada = -1, the old date is kept
                    ' even if a new fecha_prueba was given. id_asunto and id_obra_generica are
                    ' copied from the old row, not taken from this object.
                    sql = "INSERT INTO gstpr_calidad_circuitos (numero_circuito, agrupacion_01, agrupacion_02, presion, tipo_prueba, prueba_realizada, fecha_prueba, observaciones, empleado_crear, " & vbCrLf &
                        "fecha_crear, id_asunto, id_obra_generica) Select @numero_circuito, " & IIf(agrupacion_1 = "-1", "agrupacion_01", "@agrupacion_1") & ", " & IIf(agrupacion_2 = "-1", "agrupacion_02", "@agrupacion_2") & "," & vbCrLf &
                        "" & IIf(presion = "#", "presion", "@presion") & ", " & IIf(tipo_prueba = -1, "tipo_prueba", tipo_prueba) & ", " & IIf(prueba_realizada = -1, "prueba_realizada", prueba_realizada) & ", " & vbCrLf &
                        "" & IIf(prueba_realizada = -1, "fecha_prueba", "@fecha_prueba") & ", " & IIf(Observaciones = "#", "observaciones", "@Observaciones") & ", " & _auth_id & ", Now(), id_asunto, id_obra_generica " & vbCrLf &
                        "FROM gstpr_calidad_circuitos WHERE id_circuito = " & id_circuito
                    ' No "#" or "" to DBNull mapping is applied to these parameters here, unlike
                    ' in create.
                    conexion.manipuladorDatos(sql, "@numero_circuito", numero_circuito, "@agrupacion_1", agrupacion_1, "@agrupacion_2", agrupacion_2, "@presion", presion, "@fecha_prueba", fecha_prueba, "@Observaciones", Observaciones)

                    Dim ultimo_id As Integer = conexion.ultimo_id("gstpr_calidad_circuitos")
                    conexion.cerrarConexion()

                    NorlalorWeldingBook.TextBox6.Text = reasignar_circuito_al_modificarlo(id_circuito, ultimo_id)

                    Return "El circuito " & numero_circuito & " ha sido modificado"
                Catch ex As Exception
                    conexion.cerrarConexion()
                    MsgBox("Error numero: " & Err.Number & Err.Description)
                End Try

            Case 3
                'ANULAR
                Try
                    ' Annulment is stamped on the circuit in place.
                    sql = "UPDATE gstpr_calidad_circuitos SET empleado_anular = " & _auth_id & ", fecha_anular = Now() WHERE id_circuito = " & id_circuito

                    conexion.manipuladorDatos(sql)
                    conexion.manipuladorDatos(sql)
                    conexion.cerrarConexion()

                    Return "El circuito " & numero_circuito & " ha sido anulado"
                Catch ex As Exception
                    conexion.cerrarConexion()
                    MsgBox("Error numero: " & Err.Number & Err.Description)
                End Try

            Case 4
                'ELIMINAR
                Try
                    ' Removal is stamped on the circuit in place; nothing is re-pointed.
                    sql = "UPDATE gstpr_calidad_circuitos SET empleado_eliminar = " & _auth_id & ", fecha_eliminar = Now() WHERE id_circuito = " & id_circuito

                    conexion.manipuladorDatos(sql)
                    conexion.manipuladorDatos(sql)

                    conexion.cerrarConexion()

                    Return "El circuito " & numero_circuito & " ha sido eliminado"
                Catch ex As Exception
                    conexion.cerrarConexion()
                    MsgBox("Error numero: " & Err.Number & Err.Description)
                End Try

            ' Un-annulling builds the new version exactly like the edit branch. The same keep-old
            ' rules apply, and the same re-pointing of unions and circuit assignments follows.
            Case 5
                'DESANULAR
                Try
                    sql = "UPDATE gstpr_calidad_circuitos SET empleado_modificar = " & _auth_id & ", fecha_modificar = Now(), empleado_eliminar = " & _auth_id & ", fecha_eliminar = Now() WHERE id_circuito = " & id_circuito
                    conexion.manipuladorDatos(sql)

                    sql = "INSERT INTO gstpr_calidad_circuitos (numero_circuito, agrupacion_01, agrupacion_02, presion, tipo_prueba, prueba_realizada, fecha_prueba, observaciones, empleado_crear, " & vbCrLf &
                        "fecha_crear, id_asunto, id_obra_generica) Select @numero_circuito, " & IIf(agrupacion_1 = "-1", "agrupacion_01", "@agrupacion_1") & ", " & IIf(agrupacion_2 = "-1", "agrupacion_02", "@agrupacion_2") & "," & vbCrLf &
                        "" & IIf(presion = "#", "presion", "@presion") & ", " & IIf(tipo_prueba = -1, "tipo_prueba", tipo_prueba) & ", " & IIf(prueba_realizada = -1, "prueba_realizada", prueba_realizada) & ", " & vbCrLf &
                        "" & IIf(prueba_realizada = -1, "fecha_prueba", "@fecha_prueba") & ", " & IIf(Observaciones = "#", "observaciones", "@Observaciones") & ", " & _auth_id & ", Now(), id_asunto, id_obra_generica " & vbCrLf &
                        "FROM gstpr_calidad_circuitos WHERE id_circuito = " & id_circuito
                    conexion.manipuladorDatos(sql, "@numero_circuito", numero_circuito, "@agrupacion_1", agrupacion_1, "@agrupacion_2", agrupacion_2, "@presion", presion, "@fecha_prueba", fecha_prueba, "@Observaciones", Observaciones)

                    Dim ultimo_id As Integer = conexion.ultimo_id("gstpr_calidad_circuitos")
                    conexion.cerrarConexion()

                    NorlalorWeldingBook.TextBox6.Text = reasignar_circuito_al_modificarlo(id_circuito, ultimo_id)

                    Return "El circuito " & numero_circuito & " ha sido desanulado"
                Catch ex As Exception
                    conexion.cerrarConexion()
                    descrip = "Error numero: " & Err.Number & Err.Description
                End Try
        End Select
        Return descrip
    End Function

    ''' <summary>
    ''' Same accion scheme for lines in gstpr_iso_linea, without transactions. Edit and un-annul
    ''' stamp the old row and insert a new one from the arguments, but no re-pointing follows, so
    ''' rows elsewhere that hold the old id_linea keep it. Unlike NuevoLinea, these inserts do not
    ''' write id_asunto, cliente or centro.
    ''' </summary>
    Public Function linea(ByVal accion As Integer, ByVal id_linea As Integer, ByVal cod_linea As String, ByVal observaciones As String,
                          ByVal empleado_anular As Integer, ByVal fecha_anular As String) As String
        Dim sql As String
        Dim descrip As String

        Dim conexion As New Conexion
        If conexion.isOpen = False Then conexion.abrirConexion()

        Select Case accion
            Case 1
                Try
                    ' observaciones "" and fecha_anular "#" are bound as DBNull, and
                    ' empleado_anular -1 becomes Null.
                    sql = "INSERT INTO gstpr_iso_linea (linea, id_empleado_crear, fecha_crear, Observaciones, empleado_anular, fecha_anular) " & vbCrLf &
                        "VALUES (@cod_linea, " & _auth_id & ", Now(), @observaciones, " & IIf(empleado_anular = -1, "Null", empleado_anular) & ", " & vbCrLf &
                        "@fecha_anular)"
                    conexion.manipuladorDatos(sql, "@cod_linea", cod_linea, "@observaciones", IIf(observaciones = "", DBNull.Value, observaciones), "@fecha_anular", IIf(fecha_anular = "#", DBNull.Value, fecha_anular))

                    conexion.cerrarConexion()

                    Return "La línea " & cod_linea & " ha sido creado"
                Catch ex As Exception
                    conexion.cerrarConexion()
                    MsgBox("Error numero: " & Err.Number & Err.Description)
                End Try

            Case 2
                'EDITAR
                Try
                    ' The current line row is stamped as modified and removed; the insert that
                    ' follows adds the replacement.
                    sql = "UPDATE gstpr_iso_linea SET empleado_modificar = " & _auth_id & ", fecha_modificar = Now(), empleado_eliminar = " & _auth_id & ", fecha_eliminar = Now() WHERE id_linea = " & id_linea
                    conexion.manipuladorDatos(sql)

                    sql = "INSERT INTO gstpr_iso_linea (linea, id_empleado_crear, fecha_crear, Observaciones, empleado_anular, fecha_anular) " & vbCrLf &
                        "VALUES (@cod_linea, " & _auth_id & ", Now(), @observaciones, " & IIf(empleado_anular = -1, "Null", empleado_anular) & ", " & vbCrLf &
                        "@fecha_anular)"
                    conexion.manipuladorDatos(sql, "@cod_linea", cod_linea, "@observaciones", IIf(observaciones = "", DBNull.Value, observaciones), "@fecha_anular", IIf(fecha_anular = "#", DBNull.Value, fecha_anular))
                    conexion.cerrarConexion()

                    Return "La línea " & cod_linea & " ha sido modificado"

                Catch ex As Exception
                    conexion.cerrarConexion()
                    MsgBox("Error numero: " & Err.Number & Err.Description)
                End Try

            Case 3
                'ANULAR
                Try
                    ' Annulment is stamped on the line in place.
                    sql = "UPDATE gstpr_iso_linea SET empleado_anular = " & _auth_id & ", fecha_anular = Now() WHERE id_linea = " & id_linea
                    conexion.manipuladorDatos(sql)

                    conexion.manipuladorDatos(sql)
                    conexion.cerrarConexion()

                    Return "La línea " & cod_linea & " ha sido anulado"
                Catch ex As Exception
                    conexion.cerrarConexion()
                    MsgBox("Error numero: " & Err.Number & Err.Description)
                End Try

            Case 4
                'ELIMINAR
                Try
                    ' Removal is stamped on the line in place.
                    sql = "UPDATE gstpr_iso_linea SET empleado_eliminar = " & _auth_id & ", fecha_eliminar = Now() WHERE id_linea = " & id_linea
                    conexion.manipuladorDatos(sql)

                    conexion.manipuladorDatos(sql)
                    conexion.cerrarConexion()

                    Return "La línea " & cod_linea & " ha sido eliminado"
                Catch ex As Exception
                    conexion.cerrarConexion()
                    MsgBox("Error numero: " & Err.Number & Err.Description)
                End Try

            Case 5
                'DESANULAR
                Try
                    ' Un-annulling stamps the old row and inserts a new one from the arguments.
                    ' Passing empleado_anular -1 and fecha_anular "#" leaves the new row
                    ' un-annulled.
                    sql = "UPDATE gstpr_iso_linea SET empleado_modificar = " & _auth_id & ", fecha_modificar = Now(), empleado_eliminar = " & _auth_id & ", fecha_eliminar = Now() WHERE id_linea = " & id_linea
                    conexion.manipuladorDatos(sql)

                    sql = "INSERT INTO gstpr_iso_linea (linea, id_empleado_crear, fecha_crear, Observaciones, empleado_anular, fecha_anular) " & vbCrLf &
                        "VALUES (@cod_linea, " & _auth_id & ", Now(), @observaciones, " & IIf(empleado_anular = -1, "Null", empleado_anular) & ", " & vbCrLf &
                        "@fecha_anular)"
                    conexion.manipuladorDatos(sql, "@cod_linea", cod_linea, "@observaciones", IIf(observaciones = "", DBNull.Value, observaciones), "@fecha_anular", IIf(fecha_anular = "#", DBNull.Value, fecha_anular))

                    conexion.cerrarConexion()

                    Return "La línea " & cod_linea & " ha sido desanulado"
                Catch ex As Exception
                    conexion.cerrarConexion()

                    descrip = "Error numero: " & Err.Number & Err.Description
                End Try
        End Select
        Return descrip
    End Function

    ''' <summary>
    ''' Same accion scheme for spools in gstpr_iso_spool. A spool is tied to its isometric through
    ''' the id_isometrico argument, which is written as given with no -1 mapping. fecha_trameado and
    ''' fecha_anular use "#" for NULL and observaciones uses "" for NULL. Edits insert a new row
    ''' from the arguments and do not re-point anything.
    ''' </summary>
    Public Function spool(ByVal accion As Integer, ByVal id_spool As Integer, ByVal cod_spool As String, ByVal observaciones As String, ByVal id_isometrico As Integer,
                          ByVal empleado_tramear As Integer, ByVal fecha_trameado As String, ByVal empleado_anular As Integer, ByVal fecha_anular As String) As String
        Dim sql As String
        Dim descrip As String

        Dim conexion As New Conexion
        If conexion.isOpen = False Then conexion.abrirConexion()

        Select Case accion
            Case 1
                Try
                    sql = "INSERT INTO gstpr_iso_spool (spool, empleado_tramear, fecha_trameado, id_isometrico, id_empleado_crear, fecha_creacion, Observaciones, empleado_anular, fecha_anular) " & vbCrLf &
                        "VALUES (@cod_spool, " & IIf(empleado_tramear = -1, "Null", empleado_tramear) & ", @fecha_trameado, " & id_isometrico & ", " & _auth_id & ", Now(), " & vbCrLf &
                        "@observaciones, " & IIf(empleado_anular = -1, "Null", empleado_anular) & ", @fecha_anular)"
                    conexion.manipuladorDatos(sql, "@cod_spool", cod_spool, "@fecha_trameado", IIf(fecha_trameado = "#", DBNull.Value, fecha_trameado), "@observaciones", IIf(observaciones = "", DBNull.Value, observaciones), "@fecha_anular", IIf(fecha_anular = "#", DBNull.Value, fecha_anular))

                    conexion.cerrarConexion()

                    Return "El spool " & cod_spool & " ha sido creado"
                Catch ex As Exception
                    conexion.cerrarConexion()
                    MsgBox("Error numero: " & Err.Number & Err.Description)
                End Try

            Case 2
                'EDITAR
                Try
                    ' The old spool row is stamped as modified and removed, then fully re-created
                    ' from the arguments.
                    sql = "UPDATE gstpr_iso_spool SET empleado_modificar = " & _auth_id & ", fecha_modificar = Now(), empleado_eliminar = " & _auth_id & ", fecha_eliminar = Now() WHERE id_spool = " & id_spool
                    conexion.manipuladorDatos(sql)

                    sql = "INSERT INTO gstpr_iso_spool (spool, empleado_tramear, fecha_trameado, id_isometrico, id_empleado_crear, fecha_creacion, Observaciones, empleado_anular, fecha_anular) " & vbCrLf &
                        "VALUES (@cod_spool, " & IIf(empleado_tramear = -1, "Null", empleado_tramear) & ", @fecha_trameado, " & id_isometrico & ", " & _auth_id & ", Now(), " & vbCrLf &
                        "@observaciones, " & IIf(empleado_anular = -1, "Null", empleado_anular) & ", @fecha_anular)"
                    conexion.manipuladorDatos(sql, "@cod_spool", cod_spool, "@fecha_trameado", IIf(fecha_trameado = "#", DBNull.Value, fecha_trameado), "@observaciones", IIf(observaciones = "", DBNull.Value, observaciones), "@fecha_anular", IIf(fecha_anular = "#", DBNull.Value, fecha_anular))

                    conexion.cerrarConexion()

                    Return "El spool " & cod_spool & " ha sido modificado"
                Catch ex As Exception
                    conexion.cerrarConexion()
                    MsgBox("Error numero: " & Err.Number & Err.Description)
                End Try

            Case 3
                'ANULAR
                Try
                    ' Annulment is stamped on the spool in place.
                    sql = "UPDATE gstpr_iso_spool SET empleado_anular = " & _auth_id & ", fecha_anular = Now() WHERE id_spool = " & id_spool
                    conexion.manipuladorDatos(sql)

                    conexion.manipuladorDatos(sql)
                    conexion.cerrarConexion()

                    Return "El spool " & cod_spool & " ha sido anulado"
                Catch ex As Exception
                    conexion.cerrarConexion()
                    MsgBox("Error numero: " & Err.Number & Err.Description)
                End Try

            Case 4
                'ELIMINAR
                Try
                    ' Removal is stamped on the spool in place.
                    sql = "UPDATE gstpr_iso_spool SET empleado_eliminar = " & _auth_id & ", fecha_eliminar = Now() WHERE id_spool = " & id_spool
                    conexion.manipuladorDatos(sql)

                    conexion.manipuladorDatos(sql)
                    conexion.cerrarConexion()

                    Return "El spool " & cod_spool & " ha sido eliminado"
                Catch ex As Exception
                    conexion.cerrarConexion()
                    MsgBox("Error numero: " & Err.Number & Err.Description)
                End Try

            Case 5
                'DESANULAR
                Try
                    ' Un-annulling follows the edit path: the old row is stamped and a new row is
                    ' built entirely from the arguments.
                    sql = "UPDATE gstpr_iso_spool SET empleado_modificar = " & _auth_id & ", fecha_modificar = Now(), empleado_eliminar = " & _auth_id & ", fecha_eliminar = Now() WHERE id_spool = " & id_spool
                    conexion.manipuladorDatos(sql)

                    sql = "INSERT INTO gstpr_iso_spool (spool, empleado_tramear, fecha_trameado, id_isometrico, id_empleado_crear, fecha_creacion, Observaciones, empleado_anular, fecha_anular) " & vbCrLf &
                        "VALUES (@cod_spool, " & IIf(empleado_tramear = -1, "Null", empleado_tramear) & ", @fecha_trameado, " & id_isometrico & ", " & _auth_id & ", Now(), " & vbCrLf &
                        "@observaciones, " & IIf(empleado_anular = -1, "Null", empleado_anular) & ", @fecha_anular)"
                    conexion.manipuladorDatos(sql, "@cod_spool", cod_spool, "@fecha_trameado", IIf(fecha_trameado = "#", DBNull.Value, fecha_trameado), "@observaciones", IIf(observaciones = "", DBNull.Value, observaciones), "@fecha_anular", IIf(fecha_anular = "#", DBNull.Value, fecha_anular))

                    conexion.cerrarConexion()

                    Return "El spool " & cod_spool & " ha sido desanulado"
                Catch ex As Exception
                    conexion.cerrarConexion()

                    descrip = "Error numero: " & Err.Number & Err.Description
                End Try


        End Select
        Return descrip
    End Function

    ''' <summary>
    ''' Moves every union, spool, remesa data row and isometric assignment from id_inicial to
    ''' ultimo_id in one transaction, so the four tables switch together or not at all. There is no
    ''' fecha_eliminar filter: with id_inicial 10 and ultimo_id 25, current and removed unions of 10
    ''' all end up on 25. The function has no As clause, so it returns Object: ultimo_id on success,
    ''' or Nothing after a caught error, which shows as an empty TextBox.
    ''' </summary>
    Public Function reasignar_isometrico_al_modificarlo(id_inicial As Integer, ultimo_id As Integer)
        Dim conexion As New Conexion
        If conexion.isOpen = False Then conexion.abrirConexion()

        Try
            conexion.mytrans = conexion.conexion.BeginTransaction

            Dim sql As String = "UPDATE gstpr_iso_union SET id_isometrico = " & ultimo_id & " WHERE id_isometrico = " & id_inicial
            conexion.manipuladorDatos(sql)

            sql = "UPDATE gstpr_iso_spool SET id_isometrico = " & ultimo_id & " WHERE id_isometrico = " & id_inicial
            conexion.manipuladorDatos(sql)

            sql = "UPDATE gstpr_calidad_datos_remesa SET id_isometrico = " & ultimo_id & " WHERE id_isometrico = " & id_inicial
            conexion.manipuladorDatos(sql)

            sql = "UPDATE gstpr_config_asignar_isometrico SET id_isometrico = " & ultimo_id & " WHERE id_isometrico = " & id_inicial
            conexion.manipuladorDatos(sql)

            conexion.mytrans.Commit()
            conexion.cerrarConexion()

            Return ultimo_id
        Catch ex As Exception
            conexion.mytrans.Rollback()
            conexion.cerrarConexion()
            MsgBox("Error numero: " & Err.Number & Err.Description)
        End Try
    End Function

    ''' <summary>
    ''' Moves remesa data, test results, repetition logs and production rows from union id_inicial
    ''' to ultimo_id in one transaction. This is called after every union version change so that
    ''' quality and production history follows the newest version. It returns ultimo_id, or Nothing
    ''' after a caught error.
    ''' </summary>
    Public Function reasignar_union_al_modificarlo(id_inicial As Integer, ultimo_id As Integer)
        Dim conexion As New Conexion
        If conexion.isOpen = False Then conexion.abrirConexion()

        Try
            conexion.mytrans = conexion.conexion.BeginTransaction

            Dim sql As String = "UPDATE gstpr_calidad_datos_remesa SET id_union = " & ultimo_id & " WHERE id_union = " & id_inicial
            conexion.manipuladorDatos(sql)

            sql = "UPDATE gstpr_calidad_resultados_ensayos SET id_union = " & ultimo_id & " WHERE id_union = " & id_inicial
            conexion.manipuladorDatos(sql)

            sql = "UPDATE gstpr_iso_repeticion_ensayos SET id_union = " & ultimo_id & " WHERE id_union = " & id_inicial
            conexion.manipuladorDatos(sql)

            sql = "UPDATE gstpr_iso_produccion SET id_union = " & ultimo_id & " WHERE id_union = " & id_inicial
            conexion.manipuladorDatos(sql)

            conexion.mytrans.Commit()
            conexion.cerrarConexion()

            Return ultimo_id
        Catch ex As Exception
            conexion.mytrans.Rollback()
            conexion.cerrarConexion()
            MsgBox("Error numero: " & Err.Number & Err.Description)
        End Try
    End Function

    ''' <summary>
    ''' Moves unions and circuit assignments from circuit id_inicial to ultimo_id in one
    ''' transaction. It returns ultimo_id, or Nothing after a caught error.
    ''' </summary>
    Public Function reasignar_circuito_al_modificarlo(id_inicial As Integer, ultimo_id As Integer)
        Dim conexion As New Conexion
        If conexion.isOpen = False Then conexion.abrirConexion()

        Try
            conexion.mytrans = conexion.conexion.BeginTransaction

            Dim sql As String = "UPDATE gstpr_iso_union SET id_circuito = " & ultimo_id & " WHERE id_circuito = " & id_inicial
            conexion.manipuladorDatos(sql)

            sql = "UPDATE gstpr_config_asignar_circuito SET id_circuito = " & ultimo_id & " WHERE id_circuito = " & id_inicial
            conexion.manipuladorDatos(sql)

            conexion.mytrans.Commit()
            conexion.cerrarConexion()

            Return ultimo_id
        Catch ex As Exception
            conexion.mytrans.Rollback()
            conexion.cerrarConexion()
            MsgBox("Error numero: " & Err.Number & Err.Description)
        End Try
    End Function

    ''' <summary>
    ''' Bulk-creates cantidad bare unions with consecutive codes starting at inicial, all under the
    ''' isometric's revision row found below. For example, cantidad 3 and inicial 10 insert codes
    ''' '10', '11' and '12', and the message reads "desde la 10 hasta la 12" followed by "_" and the
    ''' revision id. It returns the message, or the error text if an insert fails.
    ''' </summary>
    Public Function crear_uniones_masiva(ByVal cantidad As Integer, ByVal inicial As Integer, ByVal id_isometrico As Integer) As String
        Dim conexion As New Conexion
        If conexion.isOpen = False Then conexion.abrirConexion()
        Dim mydatareader As MySqlDataReader
        Dim sql As String
        Dim descrip As String
        Dim id_revision_creacion As Integer = -1

        ' The loop keeps the last id_revision read. id_revision_creacion starts at -1 and stays
        ' there only if no row comes back.
        sql = "SELECT max(revision) AS revis, id_revision FROM gstpr_iso_revision WHERE id_isometrico= " & id_isometrico
        mydatareader = conexion.consulta(sql)
        While mydatareader.Read
            id_revision_creacion = mydatareader.Item("id_revision")
        End While
        mydatareader.Close()

        Try

            ' The message is built before any insert, using the unchanged inicial and the range
            ' end inicial + cantidad - 1.
            descrip = "Se han creado " & cantidad & " uniones, desde la " & inicial & " hasta la " & (inicial + cantidad - 1) & "_" & id_revision_creacion

            For I As Integer = 1 To cantidad
                ' cod_union and the revision id are written as quoted literals. Only the code,
                ' isometric, creation date, revision and creator are set; every other union column
                ' gets its default.
                sql = "INSERT INTO gstpr_iso_union (cod_union, id_isometrico, fecha_creacion, id_revision_creacion, empleado_crear) VALUES ('" & inicial & "', " & vbCrLf &
             IIf(id_isometrico = -1, "Null", id_isometrico) & ", Now(), '" & id_revision_creacion & "', " & _auth_id & ")"
                conexion.manipuladorDatos(sql)
                ' inicial is ByVal, so incrementing it here only numbers the next row and leaves
                ' the caller's variable untouched.
                inicial = inicial + 1
            Next

            ' The rows are inserted one at a time without a transaction. An error part-way leaves
            ' the earlier rows in place and returns the error text instead of the success message.
            conexion.cerrarConexion()

        Catch ex As Exception
            conexion.cerrarConexion()
            descrip = "Error numero: " & Err.Number & Err.Description
        End Try
        Return descrip
    End Function

    ''' <summary>
    ''' A versioned union edit like union case 2, except that every column of the new row comes from
    ''' the arguments through VALUES, so -1 means Null instead of "keep old". The revision is
    ''' recorded both as the old row's id_revision_eliminacion and as the new row's
    ''' id_revision_creacion, and dependent rows are re-pointed afterwards.
    ''' </summary>
    Public Function crear_uniones_anadir_datos(ByVal id_union As Integer, ByVal cod_union As String, ByVal diametro As String, ByVal tipounion As String, ByVal ubicacion As String, ByVal schedule As String,
                           ByVal rating As String, ByVal material As String, ByVal spool As String, ByVal circuito As String, ByVal Tie_in As String, ByVal pulgadas_equivalentes As Decimal,
                           ByVal pieza1 As Integer, ByVal pieza2 As Integer, ByVal union_critica As Integer, ByVal tipo_conexion As Integer, ByVal observaciones As String, ByVal revision As Integer, ByVal id_isometrico As Integer)

        Dim conexion As New Conexion
        If conexion.isOpen = False Then conexion.abrirConexion()

        Try

            ' The current union row is stamped as modified and removed, with the removing
            ' revision, before its replacement is inserted.
            Dim sql As String = "UPDATE gstpr_iso_union SET empleado_modificar = " & _auth_id & ", fecha_modificar = Now(), id_revision_eliminacion = " & IIf(revision = -1, "Null", revision) & ", " & vbCrLf &
                "id_empleado_eliminar = " & _auth_id & ", fecha_eliminar = Now() WHERE id_union = " & id_union
            conexion.manipuladorDatos(sql)

            sql = "INSERT INTO gstpr_iso_union (cod_union, id_isometrico, id_diametro, Observaciones, id_tipo_union, id_zona_trabajo, id_schedule, id_rating, id_material, id_circuito, spool, " & vbCrLf &
                "Pieza1, Pieza2, Tie_in, pulgadas_equivalentes, id_revision_creacion, empleado_crear, fecha_creacion, id_union_critica, id_tipo_conexion) VALUES (@cod_union, " & vbCrLf &
                id_isometrico & ", " & IIf(diametro = -1, "Null", diametro) & ", @observaciones, " & IIf(tipounion = -1, "Null", tipounion) & ", " & vbCrLf &
                IIf(ubicacion = -1, "Null", ubicacion) & ", " & IIf(schedule = -1, "Null", schedule) & ", " & IIf(rating = -1, "Null", rating) & ", " & IIf(material = -1, "Null", material) & ", " & vbCrLf &
                IIf(circuito = -1, "Null", circuito) & ", " & IIf(spool = -1, "Null", spool) & ", " & IIf(pieza1 = -1, "Null", pieza1) & ", " & IIf(pieza2 = -1, "Null", pieza2) & ", " & vbCrLf &
                "@Tie_in, " & IIf(pulgadas_equivalentes = -1, "Null", pulgadas_equivalentes).ToString.Replace(",", ".") & ", " & IIf(revision = -1, "Null", revision) & ", " & vbCrLf &
                _auth_id & ", Now(), " & IIf(union_critica = -1, "Null", union_critica) & ", " & IIf(tipo_conexion = -1, "Null", tipo_conexion) & ")"

            ' Empty observaciones and Tie_in are bound as DBNull.
            conexion.manipuladorDatos(sql, "@cod_union", cod_union, "@observaciones", IIf(observaciones = "", DBNull.Value, observaciones), "@Tie_in", IIf(Tie_in = "", DBNull.Value, Tie_in))

            Dim ultimo_id As Integer = conexion.ultimo_id("gstpr_iso_union")

            conexion.cerrarConexion()

            ' The superseded union's quality and production rows move to the new one, whose id is
            ' shown in TextBox6.
            NorlalorWeldingBook.TextBox6.Text = reasignar_union_al_modificarlo(id_union, ultimo_id)

        Catch ex As Exception
            conexion.cerrarConexion()

            MsgBox("Error numero: " & Err.Number & Err.Description)
        End Try

    End Function

    ''' <summary>
    ''' Creates a remesa header for this object's asunto and obra and returns its id. fecha_aviso
    ''' and fecha_ensayo of "#" are stored as NULL, and laboratorio -1 becomes Null. After a caught
    ''' error it returns 0, the Integer default.
    ''' </summary>
    Public Function Añadir_Remesa_Calidad(ByVal remesa As String, ByVal fecha_aviso As String, ByVal fecha_ensayo As String, ByVal laboratorio As Integer) As Integer
        Dim conexion As New Conexion
        If conexion.isOpen = False Then conexion.abrirConexion()
        Dim sql As String
        Dim ultimo_id As Integer
        Try
            sql = "INSERT INTO gstpr_calidad_remesas (remesa, fecha_aviso, fecha_ensayo, id_usuario_modif, fecha_modificacion, id_asunto, id_obra_generica, id_laboratorio) VALUES " & vbCrLf &
                "(@remesa, @fecha_aviso, @fecha_ensayo, " & _auth_id & ", Now(), " & asunto & ", " & _obra_generica & ", " & IIf(laboratorio = -1, "Null", laboratorio) & ")"
            conexion.manipuladorDatos(sql, "@remesa", remesa, "@fecha_aviso", IIf(fecha_aviso = "#", DBNull.Value, fecha_aviso), "@fecha_ensayo", IIf(fecha_ensayo = "#", DBNull.Value, fecha_ensayo))
            ultimo_id = conexion.ultimo_id("gstpr_calidad_remesas")
            conexion.cerrarConexion()
            Return ultimo_id
        Catch ex As Exception
            conexion.cerrarConexion()
            MsgBox("Error numero: " & Err.Number & Err.Description)
        End Try
    End Function


    ''' <summary>
    ''' With insert_update = "insert", adds a required test line (requerida '1') for a union and
    ''' returns its new id. Any other value revives the line id_datoremesa by clearing its removal
    ''' user and date, but only while realizado is still NULL, and returns the id passed in. Returns
    ''' 0 after a caught error.
    ''' </summary>
    Public Function Añadir_Datos_Remesa_Calidad(ByVal insert_update As String, ByVal id_remesa As Integer, ByVal id_isometrico As Integer, ByVal id_union As Integer, ByVal id_tipo_ensayo As Integer, ByVal id_datoremesa As Integer) As Integer
        Dim conexion As New Conexion
        If conexion.isOpen = False Then conexion.abrirConexion()
        Dim sql As String
        Try
            If insert_update = "insert" Then
                sql = "INSERT INTO gstpr_calidad_datos_remesa (remesa, id_isometrico, id_union, id_tipo_ensayo, empleado_crear, fecha_crear, requerida) VALUES " & vbCrLf &
                "(" & id_remesa & ", " & id_isometrico & ", " & id_union & ", " & id_tipo_ensayo & ", " & _auth_id & ", Now(), '1')"
                conexion.manipuladorDatos(sql)
                id_datoremesa = conexion.ultimo_id("gstpr_calidad_datos_remesa")
                conexion.cerrarConexion()

            Else
                sql = "UPDATE gstpr_calidad_datos_remesa SET id_usuario_eliminacion = Null , fecha_eliminacion= Null WHERE realizado IS NULL AND id_ensayo_union= " & id_datoremesa
                conexion.manipuladorDatos(sql)
                conexion.cerrarConexion()
            End If
            Return id_datoremesa
        Catch ex As Exception
            conexion.cerrarConexion()
            MsgBox("Error numero: " & Err.Number & Err.Description)
        End Try
    End Function

    ''' <summary>
    ''' Soft-deletes a test line by stamping fecha_eliminacion and the user. The revive branch of
    ''' Añadir_Datos_Remesa_Calidad clears these same two columns. There is no Try here, so database
    ''' errors reach the caller.
    ''' </summary>
    Public Function Quitar_Datos_Remesa_Calidad(ByVal id_datoremesa As Integer) As Integer
        Dim conexion As New Conexion
        If conexion.isOpen = False Then conexion.abrirConexion()

        Dim sql As String = "UPDATE gstpr_calidad_datos_remesa SET fecha_eliminacion = Now(), id_usuario_eliminacion = " & _auth_id & " WHERE id_ensayo_union= " & id_datoremesa
        conexion.manipuladorDatos(sql)

        conexion.cerrarConexion()

        Return id_datoremesa
    End Function

    ''' <summary>
    ''' Moves one test line into remesa, given as an id, and records the modifier. No Try, so errors
    ''' propagate.
    ''' </summary>
    Public Function Añadir_a_Remesa_Laboratorio(ByVal id_datoremesa As Integer, ByVal remesa As Integer) As Integer
        Dim conexion As New Conexion
        If conexion.isOpen = False Then conexion.abrirConexion()

        Dim sql As String = "UPDATE gstpr_calidad_datos_remesa Set remesa = " & remesa & ", empleado_modificar = " & _auth_id & ", fecha_modificar = Now() WHERE id_ensayo_union = " & id_datoremesa
        conexion.manipuladorDatos(sql)

        conexion.cerrarConexion()

        Return id_datoremesa
    End Function


    ''' <summary>
    ''' Three modes. With eliminarproduccion = 1, every live production row of the union is
    ''' soft-deleted. Otherwise insert_update = "insert" adds a row, and any other value updates row
    ''' id_datoproduccion field by field. Returns the new or given id, or 0 after a caught error.
    ''' </summary>
    Public Function Añadir_Datos_Produccion(ByVal insert_update As String, ByVal id_datoproduccion As Integer, ByVal id_union As Integer, ByVal armado1 As Integer, ByVal soldado1 As Integer,
                                            ByVal soldado2 As Integer, ByVal fecha_armado As String, ByVal fecha_soldado As String, ByVal colada1 As Integer, ByVal colada2 As Integer, ByVal coladamaporte As Integer,
                                            ByVal wps As Integer, ByVal eliminarproduccion As Integer) As Integer
        Dim conexion As New Conexion
        If conexion.isOpen = False Then conexion.abrirConexion()
        Try
            If eliminarproduccion = 1 Then
                ' The fecha_eliminar IS NULL filter restricts the stamp to live rows, so earlier
                ' removals keep their original date and user.
                Dim sql As String = "UPDATE gstpr_iso_produccion SET empleado_modificar = " & _auth_id & " , fecha_modificar = Now(), empleado_eliminar = " & _auth_id & " , fecha_eliminar = Now() " & vbCrLf &
                    "WHERE id_union = " & id_union & " AND fecha_eliminar IS NULL"
                conexion.manipuladorDatos(sql)
                conexion.cerrarConexion()
            Else
                If insert_update = "insert" Then
                    ' A date is bound only when its person is given. armado1 = -1 writes Null to
                    ' both armado1 and fecha_armado, and soldado1 = -1 writes Null to
                    ' fecha_soldado whatever soldado2 holds. Colada, aporte and WPS ids of -1
                    ' become Null.
                    Dim sql As String = "INSERT INTO gstpr_iso_produccion (id_union, armado1, fecha_armado, soldado1, soldado2, fecha_soldado, material_aporte, id_wps, id_colada1, id_colada2) VALUES (" & id_union & ", " & vbCrLf &
            "" & IIf(armado1 = -1, "Null", armado1) & ", " & IIf(armado1 = -1, "Null", "@fecha_armado") & ", " &
            "" & IIf(soldado1 = -1, "Null", soldado1) & ", " & IIf(soldado2 = -1, "Null", soldado2) & ", " & vbCrLf &
            "" & IIf(soldado1 = -1, "Null", "@fecha_soldado") & ", " & IIf(coladamaporte = -1, "Null", coladamaporte) & ", " & IIf(wps = -1, "Null", wps) & ", " & IIf(colada1 = -1, "Null", colada1) & ", " & vbCrLf &
            "" & IIf(colada2 = -1, "Null", colada2) & ")"

                    conexion.manipuladorDatos(sql, "@fecha_armado", fecha_armado, "@fecha_soldado", fecha_soldado)
                    id_datoproduccion = conexion.ultimo_id("gstpr_iso_produccion")
                    conexion.cerrarConexion()
                Else
                    ' The update clauses are built one piece at a time, each starting with ", " so
                    ' they can follow the fixed SET part. 0 clears the person and their date to
                    ' Null, any value other than -1 writes it with the bound date, and -1 leaves
                    ' the variable Nothing, which concatenates as "" and leaves the column
                    ' untouched. For example, armado1 = 12 gives ", armado1= 12, fecha_armado =
                    ' @fecha_armado".
                    Dim campo_armador1 As String
                    Dim campo_armador1_fecha As String = ""
                    If armado1 = 0 Then
                        campo_armador1 = ", armado1= Null"
                        campo_armador1_fecha = ", fecha_armado = Null"
                    ElseIf armado1 <> -1 Then
                        campo_armador1 = ", armado1= " & armado1
                        campo_armador1_fecha = ", fecha_armado = @fecha_armado"
                    End If
                    ' soldado1 and soldado2 both write fecha_soldado. When both are given, the
                    ' column can appear twice in the SET list.
                    Dim campo_soldador1 As String
                    Dim campo_soldador1_fecha As String = ""
                    If soldado1 = 0 Then
                        campo_soldador1 = ", soldado1= Null"
                        campo_soldador1_fecha = ", fecha_soldado = Null"
                    ElseIf soldado1 <> -1 Then
                        campo_soldador1 = ", soldado1= " & soldado1
                        campo_soldador1_fecha = ", fecha_soldado= @fecha_soldado"
                    End If
                    Dim campo_soldador2 As String
                    Dim campo_soldador2_fecha As String = ""
                    If soldado2 = 0 Then
                        campo_soldador2 = ", soldado2= Null"
                        campo_soldador2_fecha = ", fecha_soldado = Null"
                    ElseIf soldado2 <> -1 Then
                        campo_soldador2 = ", soldado2= " & soldado2
                        campo_soldador2_fecha = ", fecha_soldado= @fecha_soldado"
                    End If

                    ' Colada, aporte and WPS ids follow the same rule, 0 to Null and -1 untouched,
                    ' but have no date column.
                    Dim campo_id_colada1 As String
                    If colada1 = 0 Then
                        campo_id_colada1 = ", id_colada1= Null"
                    ElseIf colada1 <> -1 Then
                        campo_id_colada1 = ", id_colada1 = " & colada1
                    End If

                    Dim campo_id_colada2 As String
                    If colada2 = 0 Then
                        campo_id_colada2 = ", id_colada2= Null"
                    ElseIf colada2 <> -1 Then
                        campo_id_colada2 = ", id_colada2 = " & colada2
                    End If

                    Dim campo_id_coladamaporte As String
                    If coladamaporte = 0 Then
                        campo_id_coladamaporte = ", material_aporte= Null"
                    ElseIf coladamaporte <> -1 Then
                        campo_id_coladamaporte = ", material_aporte = " & coladamaporte
                    End If

                    Dim campo_wps As String
                    If wps = 0 Then
                        campo_wps = ", id_wps= Null"
                    ElseIf wps <> -1 Then
                        campo_wps = ", id_wps = " & wps
                    End If

                    ' Only the modifier stamp is fixed. With every argument at -1, the update just
                    ' refreshes empleado_modificar and fecha_modificar on row id_datoproduccion.
                    Dim sql As String = "UPDATE gstpr_iso_produccion SET empleado_modificar = " & _auth_id & " , fecha_modificar = Now()" & vbCrLf &
                        "" & campo_armador1 & campo_armador1_fecha & campo_soldador1 & campo_soldador1_fecha & campo_soldador2 & campo_soldador2_fecha & campo_id_colada1 & campo_id_colada2 &
                        campo_id_coladamaporte & campo_wps & " WHERE id_produccion_iso = " & id_datoproduccion

                    ' Both dates are bound even when the built SQL does not reference them.
                    conexion.manipuladorDatos(sql, "@fecha_armado", fecha_armado, "@fecha_soldado", fecha_soldado)
                    conexion.cerrarConexion()

                End If

            End If
            Return id_datoproduccion

        Catch ex As Exception
            conexion.cerrarConexion()
            MsgBox("Error numero: " & Err.Number & Err.Description)
        End Try

    End Function

    ''' <summary>
    ''' Inserts a report header linked to a remesa and a laboratory and returns its id.
    ''' fecha_informe is bound as given, with no "#" mapping. Returns 0 after a caught error.
    ''' </summary>
    Public Function Añadir_Informe_Calidad(ByVal informe As String, ByVal fecha_informe As String, ByVal id_laboratorio As Integer, ByVal id_remesa As Integer) As Integer
        Dim conexion As New Conexion
        If conexion.isOpen = False Then conexion.abrirConexion()
        Dim sql As String
        Dim ultimo_id As Integer
        Try
            sql = "INSERT INTO gstpr_iso_informe (informe, id_remesa, id_laboratorio, fecha, asunto, obra_generica, empleado_crear, fecha_crear) VALUES (@informe, " & vbCrLf &
                "" & id_remesa & ", " & id_laboratorio & ", @fecha_informe, " & asunto & ", " & _obra_generica & ", " & _auth_id & ", Now())"
            conexion.manipuladorDatos(sql, "@informe", informe, "@fecha_informe", fecha_informe)
            ultimo_id = conexion.ultimo_id("gstpr_iso_informe")
            conexion.cerrarConexion()
            Return ultimo_id
        Catch ex As Exception
            conexion.cerrarConexion()
            MsgBox("Error numero: " & Err.Number & Err.Description)
        End Try
    End Function
    ''' <summary>
    ''' Records one test result and marks its remesa line in one transaction. The result row is
    ''' inserted first, then the line's realizado is set to the same resultado code. remesa = -1
    ''' leaves the line in its current remesa; remesa = 42 puts " remesa = 42, " right after SET.
    ''' Returns the result id, or 0 after a caught error.
    ''' </summary>
    Public Function guardar_aceptado(ByVal id_tipo_ensayo As Integer, ByVal id_informe As Integer, ByVal id_union As Integer, ByVal placas As Integer, ByVal revision As Integer, ByVal linea_remesa As Integer,
                                     ByVal resultado As Integer, ByVal liberado As Integer, ByVal remesa As Integer, ByVal sector As String, ByVal inicio As String, ByVal fin As String) As Integer
        Dim remesa_sql As String
        If remesa = -1 Then
            remesa_sql = ""
        Else
            remesa_sql = " remesa = " & remesa & ", "
        End If
        Dim conexion As New Conexion
        If conexion.isOpen = False Then conexion.abrirConexion()
        Try
            conexion.mytrans = conexion.conexion.BeginTransaction
            Dim sql As String = "INSERT INTO gstpr_calidad_resultados_ensayos (id_ensayo, id_informe, id_union, " & vbCrLf &
                "Resultado, empleado_crear, fecha_crear, liberado, id_linea_remesa, placas, id_revision_realizacion, Sector, inicio, fin) " & vbCrLf &
                "VALUES (" & id_tipo_ensayo & ", " & id_informe & ", " & id_union & ", " & resultado & ", " & _auth_id & ", Now(), " & liberado & ", " & linea_remesa & ", " & placas & ", " & revision & ", " & vbCrLf &
                "@sector, @inicio, @fin)"

            ' sector, inicio and fin of "#" are stored as NULL.
            conexion.manipuladorDatos(sql, "@sector", IIf(sector = "#", DBNull.Value, sector), "@inicio", IIf(inicio = "#", DBNull.Value, inicio), "@fin", IIf(fin = "#", DBNull.Value, fin))
            Dim ultimo_id As Integer = conexion.ultimo_id("gstpr_calidad_resultados_ensayos")
            ' linea_remesa is the id_ensayo_union of the remesa line. The same value is stored as
            ' id_linea_remesa in the result row, which is how eliminar_ensayorealizado finds the
            ' line to reset.
            sql = "UPDATE gstpr_calidad_datos_remesa SET " & remesa_sql & " realizado = " & resultado & ", empleado_modificar = " & _auth_id & ", fecha_modificar = Now() WHERE id_ensayo_union = " & linea_remesa
            conexion.manipuladorDatos(sql)

            conexion.mytrans.Commit()
            conexion.cerrarConexion()
            Return ultimo_id

        Catch ex As Exception
            conexion.mytrans.Rollback()
            conexion.cerrarConexion()
            MsgBox("Error numero: " & Err.Number & Err.Description)
        End Try
    End Function

    ''' <summary>
    ''' Reverses guardar_aceptado in one transaction: the result row is soft-deleted and realizado
    ''' on the remesa line is reset to 0. Because realizado becomes 0 rather than NULL, the revive
    ''' branch of Añadir_Datos_Remesa_Calidad, which needs realizado IS NULL, no longer matches that
    ''' line.
    ''' </summary>
    Public Function eliminar_ensayorealizado(ByVal id_resultado_ensayo As Integer, ByVal linea_remesa As Integer) As Integer
        Dim conexion As New Conexion
        If conexion.isOpen = False Then conexion.abrirConexion()
        Try
            conexion.mytrans = conexion.conexion.BeginTransaction

            Dim sql As String = "UPDATE gstpr_calidad_resultados_ensayos SET empleado_eliminar = " & _auth_id & " , fecha_eliminar = Now() WHERE id_resultado_ensayo = " & id_resultado_ensayo
            conexion.manipuladorDatos(sql)
            sql = "UPDATE gstpr_calidad_datos_remesa Set realizado = 0, empleado_modificar = " & _auth_id & ", fecha_modificar = Now() WHERE id_ensayo_union = " & linea_remesa
            conexion.manipuladorDatos(sql)

            conexion.mytrans.Commit()
            conexion.cerrarConexion()
            Return id_resultado_ensayo
        Catch ex As Exception
            conexion.mytrans.Rollback()
            conexion.cerrarConexion()
            MsgBox("Error numero: " & Err.Number & Err.Description)
        End Try

    End Function

    ''' <summary>
    ''' Advances a union's repetition code by one, logs the step, and tags the union's untagged live
    ''' production rows, all in one transaction. Current 0 logs Null and writes 1, and current 3
    ''' logs 3 and writes 4.
    ''' </summary>
    Public Function GuardarCodigoRepeticion(ByVal id_union As Integer, ByVal id_cod_repeticion_actual As Integer, ByVal id_informe As Integer)
        Dim conexion As New Conexion
        If conexion.isOpen = False Then conexion.abrirConexion()

        ' An input of 8 is lowered to 7 before the increment, so it writes 8 again and logs the
        ' step as 7 to 8.
        If id_cod_repeticion_actual = 8 Then id_cod_repeticion_actual = 7

        Try
            conexion.mytrans = conexion.conexion.BeginTransaction

            ' + binds tighter than &, so the sum is computed before concatenation and the SQL gets
            ' 4 for a current code of 3, not "31".
            Dim sql As String = "UPDATE gstpr_iso_union SET id_cod_repeticion = " & id_cod_repeticion_actual + 1 & ", empleado_modificar = " & _auth_id & " , fecha_modificar = Now() WHERE id_union = " & id_union
            conexion.manipuladorDatos(sql)

            sql = "INSERT INTO gstpr_iso_repeticion_ensayos (fecha, id_union, id_informe, cod_repeticion, cod_repeticion_siguiente) VALUES (Now(), " & id_union & ", " & id_informe & ", " & vbCrLf &
                "" & IIf(id_cod_repeticion_actual = 0, "Null", id_cod_repeticion_actual) & ", " & id_cod_repeticion_actual + 1 & ")"
            conexion.manipuladorDatos(sql)

            ' Only live production rows that have no code yet receive the new one, so rows tagged
            ' in earlier rounds keep their original code.
            sql = "UPDATE gstpr_iso_produccion SET empleado_modificar = " & _auth_id & " , fecha_modificar = Now(), id_cod_repeticion = " & id_cod_repeticion_actual + 1 & " " & vbCrLf &
                "WHERE id_union = " & id_union & " AND id_cod_repeticion IS NULL AND fecha_eliminar IS NULL"
            conexion.manipuladorDatos(sql)

            conexion.mytrans.Commit()
            conexion.cerrarConexion()

        Catch ex As Exception
            conexion.mytrans.Rollback()
            conexion.cerrarConexion()
            MsgBox("Error numero: " & Err.Number & Err.Description)
        End Try
    End Function


    ''' <summary>
    ''' Get-or-create by name within this object's cliente, asunto and obra (stored in centro). It
    ''' returns the new id when it inserts a row, and -1 when a matching row already exists, so -1
    ''' means "present" rather than "failed". There is no Try, so errors propagate.
    ''' </summary>
    Public Function NuevoSystem(ByVal nombre As String) As Integer
        Dim id As Integer = -1
        Dim conexion As New Conexion
        If conexion.isOpen = False Then conexion.abrirConexion()

        Dim mydatareader As MySqlDataReader
        Dim sql As String = "SELECT id_system FROM gstpr_iso_system" & vbCrLf &
            "WHERE system = @nombre AND cliente = " & id_cliente & " AND id_asunto = " & asunto & " AND centro = " & _obra_generica
        mydatareader = conexion.consulta(sql, "@nombre", nombre)
        ' The lookup's reader is still open here. The connection is closed and reopened before the
        ' insert, since an ADO.NET connection accepts no other command while a data reader is open
        ' on it.
        If mydatareader.HasRows = False Then
            conexion.cerrarConexion()
            If conexion.isOpen = False Then conexion.abrirConexion()
            sql = "INSERT INTO gstpr_iso_system (system, id_asunto, cliente, centro) VALUES (@nombre, " & asunto & ", " & id_cliente & ", " & _obra_generica & ")"
            conexion.manipuladorDatos(sql, "@nombre", nombre)
            id = conexion.ultimo_id("gstpr_iso_system")
        End If
        mydatareader.Close()
        Return id
    End Function

    ''' <summary>
    ''' Same get-or-create pattern as NuevoSystem, for units scoped by cliente, asunto and centro.
    ''' Returns -1 when the name already exists.
    ''' </summary>
    Public Function NuevoUnidad(ByVal nombre As String) As Integer
        Dim id As Integer = -1
        Dim conexion As New Conexion
        If conexion.isOpen = False Then conexion.abrirConexion()

        Dim mydatareader As MySqlDataReader
        Dim sql As String = "SELECT id_unidad FROM gstpr_iso_unidad " & vbCrLf &
            "WHERE unidad = @nombre AND cliente = " & id_cliente & " AND id_asunto = " & asunto & " AND centro = " & _obra_generica

        mydatareader = conexion.consulta(sql, "@nombre", nombre)
        If mydatareader.HasRows = False Then
            conexion.cerrarConexion()
            If conexion.isOpen = False Then conexion.abrirConexion()
            sql = "INSERT INTO gstpr_iso_unidad (unidad, id_asunto, cliente, centro) VALUES (@nombre, " & asunto & ", " & id_cliente & ", " & _obra_generica & ")"
            conexion.manipuladorDatos(sql, "@nombre", nombre)
            id = conexion.ultimo_id("gstpr_iso_unidad")
        End If
        mydatareader.Close()
        conexion.cerrarConexion()

        Return id
    End Function

    ''' <summary>
    ''' Same get-or-create pattern for modules, scoped by cliente, asunto and centro. Returns -1
    ''' when the name already exists.
    ''' </summary>
    Public Function NuevoModulo(ByVal nombre As String) As Integer
        Dim id As Integer = -1
        Dim conexion As New Conexion
        If conexion.isOpen = False Then conexion.abrirConexion()

        Dim mydatareader As MySqlDataReader
        Dim sql As String = "SELECT id_modulo FROM gstpr_iso_modulo" & vbCrLf &
            "WHERE modulo = @nombre AND cliente = " & id_cliente & " AND id_asunto = " & asunto & " AND centro = " & _obra_generica

        mydatareader = conexion.consulta(sql, "@nombre", nombre)
        If mydatareader.HasRows = False Then
            conexion.cerrarConexion()
            If conexion.isOpen = False Then conexion.abrirConexion()
            sql = "INSERT INTO gstpr_iso_modulo (modulo, id_asunto, cliente, centro) VALUES (@nombre, " & asunto & ", " & id_cliente & ", " & _obra_generica & ")"
            conexion.manipuladorDatos(sql, "@nombre", nombre)
            id = conexion.ultimo_id("gstpr_iso_modulo")
        End If
        mydatareader.Close()
        conexion.cerrarConexion()

        Return id
    End Function

    ''' <summary>
    ''' Same get-or-create pattern for lines, scoped by cliente, asunto and centro. Its inserts
    ''' write those scope columns, which the accion-based linea function does not.
    ''' </summary>
    Public Function NuevoLinea(ByVal nombre As String) As Integer
        Dim id As Integer = -1
        Dim conexion As New Conexion
        If conexion.isOpen = False Then conexion.abrirConexion()

        Dim mydatareader As MySqlDataReader
        Dim sql As String = "SELECT id_linea FROM gstpr_iso_linea" & vbCrLf &
            "WHERE linea = @nombre AND cliente = " & id_cliente & " AND id_asunto = " & asunto & " AND centro = " & _obra_generica

        mydatareader = conexion.consulta(sql, "@nombre", nombre)
        If mydatareader.HasRows = False Then
            conexion.cerrarConexion()
            If conexion.isOpen = False Then conexion.abrirConexion()
            sql = "INSERT INTO gstpr_iso_linea (linea, id_asunto, cliente, centro) VALUES (@nombre, " & asunto & ", " & id_cliente & ", " & _obra_generica & ")"
            conexion.manipuladorDatos(sql, "@nombre", nombre)
            id = conexion.ultimo_id("gstpr_iso_linea")
        End If
        mydatareader.Close()
        conexion.cerrarConexion()

        Return id
    End Function

    ''' <summary>
    ''' Matches on name and asunto only, but stores obra_generica as well, so the same sheet name
    ''' under another obra of the same asunto counts as existing and returns -1.
    ''' </summary>
    Public Function NuevoHoja(ByVal nombre As String) As Integer
        Dim id As Integer = -1
        Dim conexion As New Conexion
        If conexion.isOpen = False Then conexion.abrirConexion()

        Dim mydatareader As MySqlDataReader
        Dim sql As String = "SELECT id_hoja FROM gstpr_iso_hoja" & vbCrLf &
            "WHERE hoja = @nombre AND id_asunto = " & asunto

        mydatareader = conexion.consulta(sql, "@nombre", nombre)
        If mydatareader.HasRows = False Then
            conexion.cerrarConexion()
            If conexion.isOpen = False Then conexion.abrirConexion()
            sql = "INSERT INTO gstpr_iso_hoja (hoja, id_asunto, obra_generica) VALUES (@nombre, " & asunto & ", " & _obra_generica & ")"
            conexion.manipuladorDatos(sql, "@nombre", nombre)
            id = conexion.ultimo_id("gstpr_iso_hoja")
        End If
        mydatareader.Close()
        conexion.cerrarConexion()

        Return id
    End Function


    ''' <summary>
    ''' A global lookup with no asunto or client scope: a category name is shared by every project.
    ''' Returns the new id, or -1 if the name exists.
    ''' </summary>
    Public Function NuevoCategoria(ByVal nombre As String) As Integer
        Dim id As Integer = -1
        Dim conexion As New Conexion
        If conexion.isOpen = False Then conexion.abrirConexion()

        Dim mydatareader As MySqlDataReader
        Dim sql As String = "SELECT id_categoria FROM gstpr_iso_categoria" & vbCrLf &
            "    WHERE categoria = @nombre"

        mydatareader = conexion.consulta(sql, "@nombre", nombre)
        If mydatareader.HasRows = False Then
            conexion.cerrarConexion()
            If conexion.isOpen = False Then conexion.abrirConexion()
            sql = "INSERT INTO gstpr_iso_categoria (categoria) VALUES (@nombre)"
            conexion.manipuladorDatos(sql, "@nombre", nombre)
            id = conexion.ultimo_id("gstpr_iso_categoria")
        End If
        mydatareader.Close()
        conexion.cerrarConexion()

        Return id
    End Function

    ''' <summary>
    ''' A global service lookup with no scope filter. Returns the new id, or -1 if the name exists.
    ''' </summary>
    Public Function NuevoServicio(ByVal nombre As String) As Integer
        Dim id As Integer = -1
        Dim conexion As New Conexion
        If conexion.isOpen = False Then conexion.abrirConexion()

        Dim mydatareader As MySqlDataReader
        Dim sql As String = "SELECT id_servicio FROM gstpr_iso_servicio" & vbCrLf &
            "    WHERE servicio = @nombre"

        mydatareader = conexion.consulta(sql, "@nombre", nombre)
        If mydatareader.HasRows = False Then
            conexion.cerrarConexion()
            If conexion.isOpen = False Then conexion.abrirConexion()
            sql = "INSERT INTO gstpr_iso_servicio (servicio) VALUES (@nombre)"
            conexion.manipuladorDatos(sql, "@nombre", nombre)
            id = conexion.ultimo_id("gstpr_iso_servicio")
        End If
        mydatareader.Close()
        conexion.cerrarConexion()

        Return id
    End Function

    ''' <summary>
    ''' A global material lookup with no scope filter. Returns the new id, or -1 if the name exists.
    ''' </summary>
    Public Function NuevoMaterial(ByVal nombre As String) As Integer
        Dim id As Integer = -1
        Dim conexion As New Conexion
        If conexion.isOpen = False Then conexion.abrirConexion()

        Dim mydatareader As MySqlDataReader
        Dim sql As String = "SELECT id_material FROM gstpr_iso_material" & vbCrLf &
            "    WHERE material = @nombre"

        mydatareader = conexion.consulta(sql, "@nombre", nombre)
        If mydatareader.HasRows = False Then
            conexion.cerrarConexion()
            If conexion.isOpen = False Then conexion.abrirConexion()
            sql = "INSERT INTO gstpr_iso_material (material) VALUES (@nombre)"
            conexion.manipuladorDatos(sql, "@nombre", nombre)
            id = conexion.ultimo_id("gstpr_iso_material")
        End If
        mydatareader.Close()
        conexion.cerrarConexion()

        Return id
    End Function

    ''' <summary>
    ''' A global specification lookup with no scope filter. Returns the new id, or -1 if the name
    ''' exists.
    ''' </summary>
    Public Function NuevoEspecificacion(ByVal nombre As String) As Integer
        Dim id As Integer = -1
        Dim conexion As New Conexion
        If conexion.isOpen = False Then conexion.abrirConexion()

        Dim mydatareader As MySqlDataReader
        Dim sql As String = "SELECT id_especificacion FROM gstpr_iso_especificacion" & vbCrLf &
            "    WHERE especificacion = @nombre"

        mydatareader = conexion.consulta(sql, "@nombre", nombre)
        If mydatareader.HasRows = False Then
            conexion.cerrarConexion()
            If conexion.isOpen = False Then conexion.abrirConexion()
            sql = "INSERT INTO gstpr_iso_especificacion (especificacion) VALUES (@nombre)"
            conexion.manipuladorDatos(sql, "@nombre", nombre)
            id = conexion.ultimo_id("gstpr_iso_especificacion")
        End If
        mydatareader.Close()
        conexion.cerrarConexion()

        Return id
    End Function

    ''' <summary>
    ''' nombre carries two values joined by "_": the text before the first "_" is tipo_aislamiento,
    ''' and the text between the first and second "_" is codigo_aislamiento, so "A_B" gives A and B.
    ''' A name without "_" makes Split return one element, and index 1 then throws.
    ''' </summary>
    Public Function NuevoTipoAislamiento(ByVal nombre As String) As Integer
        Dim id As Integer = -1
        Dim conexion As New Conexion
        If conexion.isOpen = False Then conexion.abrirConexion()

        Dim mydatareader As MySqlDataReader
        Dim sql As String = "SELECT id_tipo_aislamiento_isometrico FROM gstpr_iso_tipo_aislamiento" & vbCrLf &
            "    WHERE tipo_aislamiento = @tipo_aislamiento AND codigo_aislamiento = @codigo_aislamiento"

        mydatareader = conexion.consulta(sql, "@tipo_aislamiento", nombre.Split("_"c)(0), "@codigo_aislamiento", nombre.Split("_"c)(1))
        If mydatareader.HasRows = False Then
            conexion.cerrarConexion()
            If conexion.isOpen = False Then conexion.abrirConexion()
            sql = "INSERT INTO gstpr_iso_tipo_aislamiento (tipo_aislamiento, codigo_aislamiento) VALUES (@tipo_aislamiento, @codigo_aislamiento)"
            conexion.manipuladorDatos(sql, "@tipo_aislamiento", nombre.Split("_"c)(0), "@codigo_aislamiento", nombre.Split("_"c)(1))
            id = conexion.ultimo_id("id_tipo_aislamiento_isometrico")
        End If
        mydatareader.Close()
        conexion.cerrarConexion()

        Return id
    End Function

    ''' <summary>
    ''' A global lookup for insulation thickness matched on the exact text. Returns the new id, or
    ''' -1 if it exists.
    ''' </summary>
    Public Function NuevoEspesorAislamiento(ByVal nombre As String) As Integer
        Dim id As Integer = -1
        Dim conexion As New Conexion
        If conexion.isOpen = False Then conexion.abrirConexion()

        Dim mydatareader As MySqlDataReader
        Dim sql As String = "SELECT id_espesor_aislamiento FROM gstpr_iso_espesor_aislamiento" & vbCrLf &
            "    WHERE espesor_aislamiento = @nombre"

        mydatareader = conexion.consulta(sql, "@nombre", nombre)
        If mydatareader.HasRows = False Then
            conexion.cerrarConexion()
            If conexion.isOpen = False Then conexion.abrirConexion()
            sql = "INSERT INTO gstpr_iso_espesor_aislamiento (espesor_aislamiento) VALUES (@nombre)"
            conexion.manipuladorDatos(sql, "@nombre", nombre)
            id = conexion.ultimo_id("gstpr_iso_espesor_aislamiento")
        End If
        mydatareader.Close()
        conexion.cerrarConexion()

        Return id
    End Function

    ''' <summary>
    ''' A global lookup for execution sequence matched on the exact text. Returns the new id, or -1
    ''' if it exists.
    ''' </summary>
    Public Function NuevoSecEjecucion(ByVal nombre As String) As Integer
        Dim id As Integer = -1
        Dim conexion As New Conexion
        If conexion.isOpen = False Then conexion.abrirConexion()

        Dim mydatareader As MySqlDataReader
        Dim sql As String = "SELECT id_sec_ejecucion_isometrico FROM gstpr_iso_sec_ejecucion" & vbCrLf &
            "    WHERE sec_ejecucion = @nombre"

        mydatareader = conexion.consulta(sql, "@nombre", nombre)
        If mydatareader.HasRows = False Then
            conexion.cerrarConexion()
            If conexion.isOpen = False Then conexion.abrirConexion()
            sql = "INSERT INTO gstpr_iso_sec_ejecucion (sec_ejecucion) VALUES (@nombre)"
            conexion.manipuladorDatos(sql, "@nombre", nombre)
            id = conexion.ultimo_id("gstpr_iso_sec_ejecucion")
        End If
        mydatareader.Close()
        conexion.cerrarConexion()

        Return id
    End Function

    ''' <summary>
    ''' A global lookup for piece types in gstpr_prod_list_tipos_piezas. Returns the new id, or -1
    ''' if it exists.
    ''' </summary>
    Public Function NuevoTipoPieza(ByVal nombre As String) As Integer
        Dim id As Integer = -1
        Dim conexion As New Conexion
        If conexion.isOpen = False Then conexion.abrirConexion()

        Dim mydatareader As MySqlDataReader
        Dim sql As String = "SELECT id_tipo_pieza FROM gstpr_prod_list_tipos_piezas" & vbCrLf &
            "    WHERE tipo_pieza = @nombre"

        mydatareader = conexion.consulta(sql, "@nombre", nombre)
        If mydatareader.HasRows = False Then
            conexion.cerrarConexion()
            If conexion.isOpen = False Then conexion.abrirConexion()
            sql = "INSERT INTO gstpr_prod_list_tipos_piezas (tipo_pieza) VALUES (@nombre)"
            conexion.manipuladorDatos(sql, "@nombre", nombre)
            id = conexion.ultimo_id("gstpr_prod_list_tipos_piezas")
        End If
        mydatareader.Close()
        conexion.cerrarConexion()

        Return id
    End Function

    ''' <summary>
    ''' Matches coladas by name within asunto only. tipo_colada is stored on insert but is not part
    ''' of the match, so an existing name with a different type returns -1 without creating
    ''' anything.
    ''' </summary>
    Public Function NuevoColada(ByVal nombre As String, ByVal tipo_colada As Integer) As Integer
        Dim id As Integer = -1
        Dim conexion As New Conexion
        If conexion.isOpen = False Then conexion.abrirConexion()

        Dim mydatareader As MySqlDataReader
        Dim sql As String = "SELECT id_colada FROM gstpr_calidad_coladas" & vbCrLf &
            "    WHERE colada = @nombre AND asunto = " & asunto

        mydatareader = conexion.consulta(sql, "@nombre", nombre)
        If mydatareader.HasRows = False Then
            conexion.cerrarConexion()
            If conexion.isOpen = False Then conexion.abrirConexion()
            sql = "INSERT INTO gstpr_calidad_coladas (colada, tipo_colada, asunto) VALUES (@nombre, " & tipo_colada & ", " & asunto & ")"
            conexion.manipuladorDatos(sql, "@nombre", nombre)
            id = conexion.ultimo_id("gstpr_calidad_coladas")
        End If
        mydatareader.Close()
        conexion.cerrarConexion()

        Return id
    End Function

    ''' <summary>
    ''' Copies an isometric under a new code, gives the copy a revision 0, and copies every live
    ''' union into it, all in one transaction. Returns the copy's id, or -1 on any error.
    ''' </summary>
    Public Function GetDuplicarIsometrico(id_isometrico As Integer, cod_nuevo_isometrico As String) As Integer
        Dim id As Integer = -1
        Dim id_revision As Integer = -1

        Dim conexion As New Conexion
        If conexion.isOpen = False Then conexion.abrirConexion()

        Try
            conexion.mytrans = conexion.conexion.BeginTransaction


            ' INSERT ... SELECT keeps every attribute of the source except the code, creator and
            ' creation date. Annulment is reset to Null, so copying an annulled isometric produces
            ' an active one.
            Dim sql As String = "INSERT INTO gstpr_iso_isometricos (cod_isometrico, id_diametro, id_system, id_unidad, id_modulo, id_linea, id_hoja, id_empleado_crear, fecha_creacion, id_asunto, " & vbCrLf &
                "id_obra_generica, id_categoria, id_servicio, id_especificacion, id_material, plano, Observaciones, empleado_anular, fecha_anular) SELECT @cod_nuevo_isometrico, id_diametro, id_system, id_unidad, " & vbCrLf &
                "id_modulo, id_linea, id_hoja, " & _auth_id & ", Now(), id_asunto, id_obra_generica, id_categoria, id_servicio, id_especificacion, id_material, plano, Observaciones, Null, Null " & vbCrLf &
                "FROM gstpr_iso_isometricos WHERE id_isometrico = " & id_isometrico
            conexion.manipuladorDatos(sql, "@cod_nuevo_isometrico", cod_nuevo_isometrico)

            id = conexion.ultimo_id("gstpr_iso_isometricos")

            ' The copy starts at revision 0 with no observations. The id of this revision row
            ' becomes the creation revision of every copied union.
            sql = "INSERT INTO gstpr_iso_revision (id_isometrico, revision, fecha_revision, observaciones) VALUES (" & id & ", 0, Now(), Null)"
            conexion.manipuladorDatos(sql)

            id_revision = conexion.ultimo_id("gstpr_iso_revision")

            ' Fill buffers all live union ids in the shared table before the loop, so the inserts
            ' below do not run while source rows are still being read. Removed unions
            ' (fecha_eliminar set) are not copied.
            sql = "SELECT u.id_union FROM gstpr_iso_union AS u WHERE u.fecha_eliminar IS NULL AND u.id_isometrico = " & id_isometrico
            Dim adapter As New MySqlDataAdapter(sql, conexion.conexion)
            UnionesIsometricoDuplicado.Clear()
            adapter.Fill(UnionesIsometricoDuplicado)
            For Each value As Object In UnionesIsometricoDuplicado.Rows
                ' Each copy keeps the code, diameter, type, zone, schedule, rating, material,
                ' circuit, spool, pieces, equivalent inches, criticality and connection type.
                ' Observaciones, Tie_in and annulment are cleared, and creation is set to the
                ' copy's revision 0, the user and Now().
                sql = "INSERT INTO gstpr_iso_union (cod_union, id_isometrico, id_diametro, Observaciones, id_tipo_union, id_zona_trabajo, id_schedule, id_rating, id_material, id_circuito, spool, " & vbCrLf &
                "Pieza1, Pieza2, Tie_in, pulgadas_equivalentes, id_revision_creacion, empleado_crear, fecha_creacion, empleado_anular, fecha_anular, id_union_critica, id_tipo_conexion) SELECT cod_union, " & id & ", " & vbCrLf &
                "id_diametro, Null, id_tipo_union, id_zona_trabajo, id_schedule, id_rating, id_material, id_circuito, spool, Pieza1, Pieza2, Null, pulgadas_equivalentes, " & id_revision & ", " & _auth_id & ", Now(), Null, " & vbCrLf &
                "Null, id_union_critica, id_tipo_conexion FROM gstpr_iso_union WHERE id_union = " & value("id_union")
                conexion.manipuladorDatos(sql)
            Next

            conexion.mytrans.Commit()
            conexion.cerrarConexion()
        Catch ex As Exception
            ' id is reset so the caller gets -1 even when the header insert had already returned
            ' an id before the failure.
            id = -1
            conexion.mytrans.Rollback()
            conexion.cerrarConexion()
            MsgBox("Error numero: " & Err.Number & Err.Description)
        End Try
        Return id
    End Function

    ''' <summary>
    ''' The same union copy loop as GetDuplicarIsometrico, but without a transaction. The copies are
    ''' inserted under id_isometrico itself, the isometric the ids were read from, with Pieza1,
    ''' Pieza2, Observaciones and Tie_in cleared and id_revision_creacion 0. Returns the DataTable
    ''' of source ids as Object.
    ''' </summary>
    Public Function Uniones_Isometrico_Duplicado(id_isometrico As Integer)
        Dim conexion As New Conexion
        If conexion.isOpen = False Then conexion.abrirConexion()

        Dim sql As String = "SELECT u.id_union FROM gstpr_iso_union AS u WHERE u.fecha_eliminar IS NULL AND u.id_isometrico = " & id_isometrico
        Dim adapter As New MySqlDataAdapter(sql, conexion.conexion)
        UnionesIsometricoDuplicado.Clear()
        adapter.Fill(UnionesIsometricoDuplicado)
        For Each value As Object In UnionesIsometricoDuplicado.Rows
            sql = "INSERT INTO gstpr_iso_union (cod_union, id_isometrico, id_diametro, Observaciones, id_tipo_union, id_zona_trabajo, id_schedule, id_rating, id_material, id_circuito, spool, " & vbCrLf &
            "Pieza1, Pieza2, Tie_in, pulgadas_equivalentes, id_revision_creacion, empleado_crear, fecha_creacion, empleado_anular, fecha_anular, id_union_critica, id_tipo_conexion) SELECT cod_union, " & id_isometrico & ", " & vbCrLf &
            "id_diametro, Null, id_tipo_union, id_zona_trabajo, id_schedule, id_rating, id_material, id_circuito, spool, Null, Null, Null, pulgadas_equivalentes, 0, " & _auth_id & ", Now(), Null, " & vbCrLf &
            "Null, id_union_critica, id_tipo_conexion FROM gstpr_iso_union WHERE id_union = " & value("id_union")
            conexion.manipuladorDatos(sql)
        Next
        conexion.cerrarConexion()
        Return UnionesIsometricoDuplicado
    End Function

    'WELDING MASTER FUNCTIONS

    Public Function wm_anadir_elemento(ByVal id_elemento As Integer, ByVal codigo_elemento As String, ByVal id_asunto As Integer, ByVal id_isometrico As Integer) As Integer
        ' Creates a welding-master element of the kind given by id_elemento: 1 isometric, 2
        ' circuit, 3 union, 7 fabrication order, 9 tramo. Isometrics, circuits and orders are
        ' keyed to id_asunto, while unions and tramos are keyed to id_isometrico. Only
        ' codigo_elemento is a bound parameter. Returns the new id, or 0 if the insert fails.
        Dim tabla As String
        Dim columna_id As String
        Dim sql As String
        Dim id_nuevo As Integer

        Dim conexion As New Conexion
        If conexion.isOpen = False Then conexion.abrirConexion()

        If id_elemento = 3 Or id_elemento = 9 Then
            Dim mydatareader As MySqlDataReader
            Dim consulta As String
            Dim id_revision_creacion As Integer = -1

            consulta = "SELECT max(revision) AS revis, id_revision FROM gstpr_iso_revision WHERE id_isometrico= " & id_isometrico
            mydatareader = conexion.consulta(consulta)
            While mydatareader.Read
                id_revision_creacion = mydatareader.Item("id_revision")
            End While
            mydatareader.Close()

        End If

        If id_elemento = 1 Then
            ' Table and key column names are fixed strings per branch. tabla is then reused to ask
            ' ultimo_id for the new row's id.
            tabla = "gstpr_wm_isometricos"
            columna_id = "cod_isometrico"
            sql = "INSERT INTO " & tabla & " (" & columna_id & ", f_crear, e_crear, id_asunto) VALUES (@codigo_elemento, Now(), " & _auth_id & ", " & id_asunto & ")"
        ElseIf id_elemento = 2 Then
            tabla = "gstpr_wm_circuitos"
            columna_id = "cod_circuito"
            sql = "INSERT INTO " & tabla & " (" & columna_id & ", f_crear, e_crear, id_asunto) VALUES (@codigo_elemento, Now(), " & _auth_id & ", " & id_asunto & ")"
        ElseIf id_elemento = 3 Then
            tabla = "gstpr_wm_uniones"
            columna_id = "cod_union"
            sql = "INSERT INTO " & tabla & " (" & columna_id & ", id_isometrico, f_crear, e_crear) VALUES (@codigo_elemento, " & id_isometrico & ", Now(), " & _auth_id & ")"
        ElseIf id_elemento = 7 Then
            tabla = "gstpr_wm_ordenes_fabricacion"
            columna_id = "cod_orden_fabricacion"
            sql = "INSERT INTO " & tabla & " (" & columna_id & ", f_crear, e_crear, id_asunto) VALUES (@codigo_elemento, Now(), " & _auth_id & ", " & id_asunto & ")"
        ElseIf id_elemento = 9 Then
            tabla = "gstpr_wm_tramos"
            columna_id = "cod_tramo"
            sql = "INSERT INTO " & tabla & " (" & columna_id & ", id_isometrico, f_crear, e_crear) VALUES (@codigo_elemento, " & id_isometrico & ", Now(), " & _auth_id & ")"
        End If

        Try
            conexion.manipuladorDatos(sql, "@codigo_elemento", codigo_elemento)
            id_nuevo = conexion.ultimo_id(tabla)
            ' A new isometric gets its revision 0, as GetDuplicarIsometrico gives it: the unions and tramos added under it read it.
            If id_elemento = 1 Then
                ' Runs on the same connection after ultimo_id has been read, so id_nuevo is the
                ' isometric's id and not the revision's.
                Dim revision As New MySqlCommand("INSERT INTO gstpr_iso_revision (id_isometrico, revision, fecha_revision) VALUES (@id, 0, Now())", conexion.conexion)
                revision.Parameters.AddWithValue("@id", id_nuevo)
                revision.ExecuteNonQuery()
            End If
            conexion.cerrarConexion()
        Catch ex As Exception
            conexion.cerrarConexion()
            MsgBox("Error numero: " & Err.Number & Err.Description)
        End Try

        Return id_nuevo

    End Function


    ''' <summary>
    ''' Sets one characteristic value on an element. The characteristics table and key column come
    ''' from the element's gstpr_wm_elementos_generales row, and the data-row id column is derived
    ''' from the key: "id_union" gives "id_datos_caracteristicas_union". A live value is versioned,
    ''' by stamping it removed and copying it with the new value; without one, a new row is
    ''' inserted.
    ''' </summary>
    Public Function wm_anadir_caracteristicas(ByVal id_elemento As Integer, ByVal id_ As Integer, ByVal id_caracteristica As Integer,
                                              ByVal id_valor As Integer, ByVal valor As String, ByVal id_tipo_caracteristica As Integer) As Integer
        Dim tabla_caracteristicas As String
        Dim campo_cod As String
        Dim campo_id_dato As String

        Dim sql_datos As String
        Dim consulta_datatable As New ConsultasNorlalorWeldingBook(asunto, _auth_id, id_cliente, _obra_generica)
        Dim dt As New DataTable
        Dim id_dato As Integer = -1

        'Añadir la nueva caracteristica a la ficha del elemento
        sql_datos = "SELECT * FROM gstpr_wm_elementos_generales WHERE id_elemento_general = " & id_elemento
        dt = consulta_datatable.consulta_datatable(sql_datos)
        ' If several configuration rows match, the last one wins. If none match, the three names
        ' stay Nothing.
        For Each row_dato As Object In dt.Rows
            tabla_caracteristicas = row_dato("tabla_caracteristicas")
            campo_cod = row_dato("campo_id")
            campo_id_dato = row_dato("campo_id").ToString.Replace("id_", "id_datos_caracteristicas_")
        Next

        Dim conexion_elemento As New Conexion
        If conexion_elemento.isOpen = False Then conexion_elemento.abrirConexion()

        Try

            ' existe_caracteristica opens its own connection and returns the live data-row id, or
            ' -1.
            id_dato = existe_caracteristica(tabla_caracteristicas, campo_id_dato, campo_cod, id_, id_caracteristica)

            Dim sql As String
            ' For unions, characteristic type 5 with id 23 or 24 is stored as a direct reference
            ' on the union row (id_tramo or id_circuito) instead of in the characteristics table,
            ' and the function returns right after that update.
            If id_tipo_caracteristica = 5 And id_elemento = 3 Then
                If id_caracteristica = 23 Then
                    sql = "UPDATE gstpr_wm_uniones SET id_tramo = " & id_valor & " WHERE id_union = " & id_
                ElseIf id_caracteristica = 24 Then
                    sql = "UPDATE gstpr_wm_uniones SET id_circuito = " & id_valor & " WHERE id_union = " & id_
                End If
                conexion_elemento.manipuladorDatos(sql)
                conexion_elemento.cerrarConexion()
                Exit Function
            End If

            If id_dato <> -1 Then
                'ACTUALIZAR
                sql = "UPDATE " & tabla_caracteristicas & " SET f_eliminar = Now(), e_eliminar = " & _auth_id & " WHERE " & campo_id_dato & " = " & id_dato
                conexion_elemento.manipuladorDatos(sql)

                ' In the copy, -1 keeps the old id_caracteristica or id_valor, because the column
                ' name is emitted instead of a literal.
                sql = "INSERT INTO " & tabla_caracteristicas & " (" & campo_cod & ",id_caracteristica, id_valor, valor, f_crear, e_crear) SELECT " & id_ & ", " & vbCrLf &
            "            " & IIf(id_caracteristica = -1, "id_caracteristica", id_caracteristica) & ", " & IIf(id_valor = -1, "id_valor", id_valor) & ", @valor, " & vbCrLf &
            "            Now(), " & _auth_id & " FROM " & tabla_caracteristicas & " WHERE " & campo_id_dato & " = " & id_dato
                conexion_elemento.manipuladorDatos(sql, "@valor", IIf(id_valor = -1, "valor", valor))

            Else
                sql = "INSERT INTO " & tabla_caracteristicas & " (" & campo_cod & ", id_caracteristica, id_valor, valor, f_crear, e_crear) VALUES (" & id_ & ", " & vbCrLf &
            "            " & IIf(id_caracteristica = -1, "Null", id_caracteristica) & ", " & IIf(id_valor = -1, "Null", id_valor) & ", @valor, " & vbCrLf &
            "            Now(), " & _auth_id & ")"
                conexion_elemento.manipuladorDatos(sql, "@valor", IIf(id_valor = -1, "Null", valor))
            End If

            conexion_elemento.cerrarConexion()
        Catch ex As Exception
            conexion_elemento.cerrarConexion()
            MsgBox("Error numero: " & Err.Number & Err.Description)
        End Try

    End Function

    ''' <summary>
    ''' Returns the id of the live (f_eliminar IS NULL) row of element id_ for one characteristic,
    ''' or -1 if there is none. With several live rows, the last one read wins. The return type is
    ''' Object holding an Integer.
    ''' </summary>
    Public Function existe_caracteristica(ByVal tabla As String, ByVal id_dato As String, ByVal campo_cod As String, ByVal id_ As Integer, ByVal id_caracteristica As Integer)
        Dim id As Integer = -1
        Dim mydatareader As MySqlDataReader
        Dim conexion As New Conexion
        If conexion.isOpen = False Then conexion.abrirConexion()

        Try
            Dim sql As String = "SELECT " & id_dato & " FROM " & tabla &
            " WHERE f_eliminar IS NULL AND " & campo_cod & " = " & id_ & " AND id_caracteristica = " & id_caracteristica
            mydatareader = conexion.consulta(sql)

            If mydatareader.HasRows = False Then
                mydatareader.Close()
                conexion.cerrarConexion()
            Else
                While mydatareader.Read
                    id = mydatareader.Item(id_dato)
                End While
                mydatareader.Close()
                conexion.cerrarConexion()
            End If

        Catch ex As Exception
            conexion.cerrarConexion()
            MsgBox("Error numero: " & Err.Number & Err.Description)
        End Try

        Return id
    End Function

    ''' <summary>
    ''' Keeps one live state row per element. An existing row is stamped removed and copied with the
    ''' changed states; otherwise a new row is inserted. Each state uses -1 for "unchanged", and a
    ''' changed state also gets its date set to Now(). For example, with only id_estado_ensayo = 5,
    ''' activo and fabricacion keep their old values and dates, and ensayo becomes 5 with the
    ''' current date.
    ''' </summary>
    Public Function wm_anadir_estado(ByVal id_elemento As Integer, ByVal id_ As Integer, ByVal id_estado_activo As Integer, ByVal id_estado_fabricacion As Integer,
                                     ByVal id_estado_ensayo As Integer, ByVal id_estado_suministro As Integer) As String
        Dim tabla_estado As String
        Dim campo_id As String
        Dim campo_cod As String
        Dim id_estado As Integer = -1

        If id_elemento = 1 Then
            tabla_estado = "gstpr_wm_datos_estados_isometrico"
            campo_cod = "id_isometrico"
            campo_id = "id_estado_isometrico"
        ElseIf id_elemento = 2 Then
            tabla_estado = "gstpr_wm_datos_estados_circuito"
            campo_cod = "id_circuito"
            campo_id = "id_estado_circuito"
        ElseIf id_elemento = 3 Then
            tabla_estado = "gstpr_wm_datos_estados_union"
            campo_cod = "id_union"
            campo_id = "id_estado_union"
        ElseIf id_elemento = 7 Then
            tabla_estado = "gstpr_wm_datos_estados_orden_fabricacion"
            campo_cod = "id_orden_fabricacion"
            campo_id = "id_estado_orden_fabricacion"
        ElseIf id_elemento = 9 Then
            tabla_estado = "gstpr_wm_datos_estados_tramo"
            campo_cod = "id_tramo"
            campo_id = "id_estado_tramo"
        End If

        Dim conexion As New Conexion
        If conexion.isOpen = False Then conexion.abrirConexion()

        Try
            ' existe_estado looks up the live state row of this element in the table chosen above,
            ' on its own connection.
            id_estado = existe_estado(tabla_estado, campo_id, campo_cod, id_)

            If id_estado <> -1 Then
                'ACTUALIZAR
                Dim sql As String = "UPDATE " & tabla_estado & " SET f_eliminar = Now(), e_eliminar = " & _auth_id & " WHERE " & campo_id & " = " & id_estado
                conexion.manipuladorDatos(sql)

                sql = "INSERT INTO " & tabla_estado & " (" & campo_cod & ",id_estado_activo, id_estado_fabricacion, id_estado_ensayo, f_estado_activo, f_estado_fabricacion, f_estado_ensayo, f_crear, e_crear) SELECT " & vbCrLf &
            "            " & id_ & ", " & IIf(id_estado_activo = -1, "id_estado_activo", id_estado_activo) & ", " & IIf(id_estado_fabricacion = -1, "id_estado_fabricacion", id_estado_fabricacion) & ", " & vbCrLf &
            "            " & IIf(id_estado_ensayo = -1, "id_estado_ensayo", id_estado_ensayo) & ", " & IIf(id_estado_activo = -1, "f_estado_activo", "Now()") & ", " & vbCrLf &
            "            " & IIf(id_estado_fabricacion = -1, "f_estado_fabricacion", "Now()") & ", " & IIf(id_estado_ensayo = -1, "f_estado_ensayo", "Now()") & ", Now(), " & _auth_id & " FROM " & vbCrLf &
            "            " & tabla_estado & " WHERE " & campo_id & " = " & id_estado
                conexion.manipuladorDatos(sql)

            Else

                ' With no previous row, states given as -1 and their dates are stored as Null.
                Dim sql As String = "INSERT INTO " & tabla_estado & " (" & campo_cod & ",id_estado_activo, id_estado_fabricacion, id_estado_ensayo, f_estado_activo, f_estado_fabricacion, f_estado_ensayo, f_crear, e_crear) VALUES " & vbCrLf &
            "            (" & id_ & ", " & IIf(id_estado_activo = -1, "Null", id_estado_activo) & ", " & IIf(id_estado_fabricacion = -1, "Null", id_estado_fabricacion) & ", " & vbCrLf &
            "            " & IIf(id_estado_ensayo = -1, "Null", id_estado_ensayo) & ", " & IIf(id_estado_activo = -1, "Null", "Now()") & ", " & IIf(id_estado_fabricacion = -1, "Null", "Now()") & ", " & vbCrLf &
            "            " & IIf(id_estado_ensayo = -1, "Null", "Now()") & ", Now(), " & _auth_id & ")"
                conexion.manipuladorDatos(sql)

            End If

            conexion.cerrarConexion()
        Catch ex As Exception
            conexion.cerrarConexion()
            MsgBox("Error numero: " & Err.Number & Err.Description)
        End Try

    End Function


    ''' <summary>
    ''' Returns the id of the live (f_eliminar IS NULL) state row of element id_, or -1 if there is
    ''' none. With several live rows, the last one read wins.
    ''' </summary>
    Public Function existe_estado(ByVal tabla As String, ByVal id_estado As String, ByVal campo_cod As String, ByVal id_ As Integer)
        Dim id As Integer = -1
        Dim mydatareader As MySqlDataReader
        Dim conexion As New Conexion
        If conexion.isOpen = False Then conexion.abrirConexion()

        Try
            Dim sql As String = "SELECT " & id_estado & " FROM " & tabla &
            " WHERE f_eliminar IS NULL AND " & campo_cod & " = " & id_

            mydatareader = conexion.consulta(sql)

            If mydatareader.HasRows = False Then
                mydatareader.Close()
                conexion.cerrarConexion()
            Else
                While mydatareader.Read
                    id = mydatareader.Item(id_estado)
                End While
                mydatareader.Close()
                conexion.cerrarConexion()
            End If

        Catch ex As Exception
            conexion.cerrarConexion()
            MsgBox("Error numero: " & Err.Number & Err.Description)
        End Try

        Return id
    End Function

    ''' <summary>
    ''' Sets or clears a secondary state, with column names derived from the element's configuration
    ''' row. cod_elemento_general "c" gives id_estado_c and f_estado_c, and campo_id "id_c" gives
    ''' "id_dato_estado_c". The live row keyed by elemento_general_del_secundario is stamped
    ''' removed. Then eliminar = 0 inserts the new state, and any other eliminar value leaves the
    ''' element with no live state.
    ''' </summary>
    Public Function wm_anadir_estado_secundario(ByVal id_elemento As Integer, ByVal id_ As Integer, ByVal nuevo_estado As Integer, ByVal eliminar As Integer) As String
        Dim tabla_estado As String
        Dim elemento_del_estado As String
        Dim campo_estado_nuevo As String
        Dim campo_estado_fecha As String
        Dim campo_id As String
        Dim id_estado As Integer = -1
        Dim sql_datos As String
        Dim consulta_datatable As New ConsultasNorlalorWeldingBook(asunto, _auth_id, id_cliente, _obra_generica)
        Dim dt As New DataTable

        sql_datos = "SELECT * FROM gstpr_wm_elementos_generales WHERE id_elemento_general = " & id_elemento
        dt = consulta_datatable.consulta_datatable(sql_datos)
        For Each row_dato As Object In dt.Rows
            tabla_estado = row_dato("tabla_estados")
            elemento_del_estado = row_dato("elemento_general_del_secundario")
            campo_id = row_dato("campo_id").ToString.Replace("id_", "id_dato_estado_")
            campo_estado_nuevo = "id_estado_" & row_dato("cod_elemento_general")
            campo_estado_fecha = "f_estado_" & row_dato("cod_elemento_general")
        Next

        Dim conexion As New Conexion
        If conexion.isOpen = False Then conexion.abrirConexion()

        Try
            id_estado = existe_estado(tabla_estado, campo_id, elemento_del_estado, id_)
            Dim sql As String = ""

            If id_estado <> -1 Then
                'ACTUALIZAR
                sql = "UPDATE " & tabla_estado & " SET f_eliminar = Now(), e_eliminar = " & _auth_id & " WHERE " & campo_id & " = " & id_estado
                conexion.manipuladorDatos(sql)

                If eliminar = 0 Then
                    ' The new row holds only the key, the chosen state, its date and the creator,
                    ' so other state columns of the table start from their defaults rather than
                    ' being copied.
                    sql = "INSERT INTO " & tabla_estado & " (" & elemento_del_estado & ", " & campo_estado_nuevo & ", " & campo_estado_fecha & ", f_crear, e_crear) VALUES (" & id_ & ", " & nuevo_estado & ", Now(), Now(), " & _auth_id & ");"
                    conexion.manipuladorDatos(sql)
                End If

            Else

                If eliminar = 0 Then
                    sql = "INSERT INTO " & tabla_estado & " (" & elemento_del_estado & ", " & campo_estado_nuevo & ", " & campo_estado_fecha & ", f_crear, e_crear) VALUES (" & id_ & ", " & nuevo_estado & ", Now(), Now(), " & _auth_id & ");"
                    conexion.manipuladorDatos(sql)
                End If

            End If
            conexion.cerrarConexion()
        Catch ex As Exception
            conexion.cerrarConexion()
            MsgBox("Error numero: " & Err.Number & Err.Description)
        End Try

    End Function

    ''' <summary>
    ''' Runs caller-built SQL and returns ultimo_id for tabla by assigning to the function name.
    ''' There is no Try, so errors reach the caller.
    ''' </summary>
    Public Function ejecutar_insert(sql As String, tabla As String) As Integer
        Dim conexion As New Conexion
        If conexion.isOpen = False Then conexion.abrirConexion()
        conexion.manipuladorDatos(sql)
        ejecutar_insert = conexion.ultimo_id(tabla)
        conexion.cerrarConexion()
    End Function

    ''' <summary>
    ''' Runs caller-built SQL. The function never assigns a result, so it returns 0 when it does not
    ''' throw.
    ''' </summary>
    Public Function ejecutar_update(sql As String) As Integer
        Dim conexion As New Conexion
        If conexion.isOpen = False Then conexion.abrirConexion()
        conexion.manipuladorDatos(sql)
        conexion.cerrarConexion()
    End Function


End Class
