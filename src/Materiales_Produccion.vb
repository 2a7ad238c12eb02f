' Loads lookup tables and material lists from a MySQL database into DataTable fields, builds
' in-memory filters for grids, and writes adds, edits, soft deletes and supply-state changes for
' client materials, first- and second-level material lists and list elements. Every database
' method opens its own Conexion, runs its statements and closes it again. Loaders clear and refill
' the same field table on each call, so a table returned earlier changes on the next call. Actions
' read the host window through ControlMateriales, then paint Button108 and click one of its
' refresh buttons. An element's state history is a set of rows whose open state has a null
' fecha_fin_estado; each state change closes the open row before inserting the next.
Imports MySqlConnector

Public Class Materiales_Produccion
    ''' <summary>
    ''' User id written as the audit user (id_usuario, e_modificar, e_eliminar, usuario). It is
    ''' concatenated unquoted into the SQL, so it must hold numeric text.
    ''' </summary>
    Public _auth_id As String 'Esta Pag
    Public _permisos As ArrayList 'Esta Pag
    Public asunto As Integer
    ''' <summary>
    ''' Used by establecer_cliente as the client code when RadioButton71 is checked; it is stored as
    ''' Integer and turned back into text there.
    ''' </summary>
    Public id_cliente As Integer
    ''' <summary>
    ''' Shared reader for GetExisteMaterial, CantidadRecibidaAnterior and LargoElemento. Each of
    ''' these closes it before returning, so only one of them may read at a time.
    ''' </summary>
    Dim lect As MySqlDataReader
    ''' <summary>
    ''' Result tables kept as fields. Each Get method clears its own table and refills it rather
    ''' than creating a new one, so a grid bound to a returned table sees the next refill.
    ''' </summary>
    Dim todoslistaMateriales As DataTable = New DataTable
    Dim todosTipoMaterialesCliente As DataTable = New DataTable
    Dim todosTipoUnion As DataTable = New DataTable
    Dim todosDiametro As DataTable = New DataTable
    Dim todosDiametro2 As DataTable = New DataTable
    Dim todosSchedule As DataTable = New DataTable
    Dim todosRating As DataTable = New DataTable
    Dim todosClasesMateriales As DataTable = New DataTable
    Dim todosListasdeMateriales As DataTable = New DataTable
    Dim todosListasdeMateriales2nivel As DataTable = New DataTable
    Dim todosUnidadesMedida As DataTable = New DataTable
    Dim todosProveedores As DataTable = New DataTable
    Dim todosRellenarListaMateriales As DataTable = New DataTable
    Dim todosDatosEstado As DataTable = New DataTable

    ' The window whose material-list page this works on: ControlMateriales, or Isometrico, whose
    ' material-list page has the same controls; the reads of ControlMateriales below go to it.
    Public ventana As Form
    ''' <summary>
    ''' Builds a new Pagina_listas on every access, so each use reads the window's current lock
    ''' value and controls again. With ventana left as Nothing it falls back to the default
    ''' ControlMateriales form instance.
    ''' </summary>
    Private ReadOnly Property ControlMateriales As Pagina_listas
        Get
            Return New Pagina_listas(If(ventana, My.Forms.ControlMateriales))
        End Get
    End Property

    ' The lock and the controls of that page, read by name from its window.
    Private Class Pagina_listas
        ''' <summary>
        ''' Snapshot of the window's lock flag taken when the wrapper is built. In
        ''' acciones_materiales, 0 makes the action ask for confirmation first. Any value other than
        ''' 1 adds message boxes after the action.
        ''' </summary>
        Public bloqueo_acciones As Integer
        Public RadioButton70, RadioButton71, RadioButton72 As RadioButton
        Public DataGridView24 As DataGridView
        Public Button100, Button108, Button117, Button119 As Button
        Sub New(f As Form)
            ' Read late-bound by name, so the target form must expose a member called
            ' bloqueo_acciones; the value is converted to Integer on assignment.
            bloqueo_acciones = CallByName(f, "bloqueo_acciones", CallType.Get)
            RadioButton70 = Control(f, "RadioButton70")
            RadioButton71 = Control(f, "RadioButton71")
            RadioButton72 = Control(f, "RadioButton72")
            DataGridView24 = Control(f, "DataGridView24")
            Button100 = Control(f, "Button100")
            Button108 = Control(f, "Button108")
            Button117 = Control(f, "Button117")
            Button119 = Control(f, "Button119")
        End Sub
        ''' <summary>
        ''' Controls declared WithEvents on a VB form are compiled as properties, and
        ''' designer-declared ones are Friend, hence the NonPublic flag. An unknown name makes
        ''' GetProperty return Nothing, and the GetValue call then fails with
        ''' NullReferenceException.
        ''' </summary>
        Private Shared Function Control(f As Form, nombre As String) As Object
            Return f.GetType().GetProperty(nombre, Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
        End Function
    End Class

    ''' <summary>
    ''' Takes text and converts asunto and id_cliente to Integer on assignment; non-numeric text
    ''' throws InvalidCastException here, before any query runs.
    ''' </summary>
    Sub New(asunto As String, _auth_id As String, id_cliente As String)
        Me.asunto = asunto
        Me._auth_id = _auth_id
        Me.id_cliente = id_cliente
    End Sub

    ''' <summary>
    ''' Returns non-deleted client materials ordered by client code, with id columns left as codes.
    ''' The client condition follows the radio buttons through establecer_cliente.
    ''' </summary>
    Function GetMateriales() As DataTable
        'Conectar con base de datos
        Dim c As New Conexion
        If c.isOpen = False Then
            c.abrirConexion()
        End If
        'Establecer cliente asunto
        Dim cliente_asunto As String = establecer_cliente()
        Dim cliente_cli As String
        ' Three cases map to SQL: "" adds no condition, " IS NULL " gives " AND cliente IS NULL ",
        ' and any other value such as 42 gives " AND cliente = 42". If no radio button is checked,
        ' establecer_cliente returns Nothing, which VB compares as equal to "", so no client
        ' condition is added.
        If cliente_asunto = "" Then
            cliente_cli = ""
        ElseIf cliente_asunto = " IS NULL " Then
            cliente_cli = " AND cliente " & cliente_asunto
        Else
            cliente_cli = " AND cliente = " & cliente_asunto
        End If

        Dim sql_all As String = "SELECT id_material, 
cod_material_cliente as Cod_cliente, 
descripcion as Descripcion, 
cliente AS Cliente, 
id_material_solvirel AS Material_Solvirel, 
tipo_pieza as Tipo, 
id_tipo_union AS tipo_union, 
id_diametro AS Diametro, 
id_schedule AS Schedule, 
id_rating AS Rating, 
id_tipo_material AS Material, 
Estandar AS Standar,
id_unidad_medida AS Unidad_medida 
FROM gstpr_prod_list_material_cliente WHERE f_eliminar IS NULL " & cliente_cli & " ORDER BY cod_material_cliente"

        Dim da_all As New MySqlDataAdapter(sql_all, c.conexion)
        ' Fill adds to whatever rows the table already holds, so clearing first keeps each call
        ' from stacking the previous result under the new one.
        todoslistaMateriales.Clear()
        da_all.Fill(todoslistaMateriales)
        'Cerrar BBDD
        c.cerrarConexion()
        GetMateriales = todoslistaMateriales
    End Function
    ''' <summary>
    ''' Returns a fixed three-row table with a single "tipo" column.
    ''' </summary>
    Function GetTipo_materialesCliente() As DataTable
        'Conectar con base de datos
        Dim c As New Conexion
        If c.isOpen = False Then
            c.abrirConexion()
        End If
        todosTipoMaterialesCliente.Clear()
        ' Clear removes rows but keeps columns, so the column is added only on the first call.
        ' Adding it again would throw DuplicateNameException.
        If Not todosTipoMaterialesCliente.Columns.Contains("tipo") Then
            todosTipoMaterialesCliente.Columns.Add("tipo", GetType(String))
        End If
        todosTipoMaterialesCliente.Rows.Add("Chapa")
        todosTipoMaterialesCliente.Rows.Add("Tuberia")
        todosTipoMaterialesCliente.Rows.Add("Accesorio")
        'Cerrar BBDD
        c.cerrarConexion()
        GetTipo_materialesCliente = todosTipoMaterialesCliente
    End Function
    ''' <summary>
    ''' Same pattern as GetTipo_materialesCliente: a fixed five-row "tipo" table whose column is
    ''' created once and kept across calls.
    ''' </summary>
    Function GetUnidadesMedida() As DataTable
        'Conectar con base de datos
        Dim c As New Conexion
        If c.isOpen = False Then
            c.abrirConexion()
        End If
        todosUnidadesMedida.Clear()
        If Not todosUnidadesMedida.Columns.Contains("tipo") Then
            todosUnidadesMedida.Columns.Add("tipo", GetType(String))
        End If
        todosUnidadesMedida.Rows.Add("Kg")
        todosUnidadesMedida.Rows.Add("Mts")
        todosUnidadesMedida.Rows.Add("Lt")
        todosUnidadesMedida.Rows.Add("Gr")
        todosUnidadesMedida.Rows.Add("Ud")
        'Cerrar BBDD
        c.cerrarConexion()
        GetUnidadesMedida = todosUnidadesMedida
    End Function
    ''' <summary>
    ''' Returns nombre/codigo pairs, the column shape that Get_Listbox expects when it fills a pick
    ''' list.
    ''' </summary>
    Function GetTipoUnion() As DataTable
        'Conectar con base de datos
        Dim c As New Conexion
        If c.isOpen = False Then
            c.abrirConexion()
        End If
        'SQL 
        Dim sentenciaSQL As String = ""

        sentenciaSQL = "SELECT tipo_union AS nombre, id_tipo_union AS codigo FROM gstpr_iso_tipo_union"

        Dim q_select As New MySqlDataAdapter(sentenciaSQL, c.conexion)
        todosTipoUnion.Clear()
        q_select.Fill(todosTipoUnion)
        'Cerrar BBDD
        c.cerrarConexion()
        GetTipoUnion = todosTipoUnion
    End Function
    ''' <summary>
    ''' Diameter list in nombre/codigo form, held in its own field table.
    ''' </summary>
    Function GetDiametro() As DataTable
        'Conectar con base de datos
        Dim c As New Conexion
        If c.isOpen = False Then
            c.abrirConexion()
        End If
        'SQL 
        Dim sentenciaSQL As String = ""
        sentenciaSQL = "SELECT diametro_pulgadas AS nombre, id_diametro AS codigo FROM gstpr_iso_diametros"
        Dim q_select As New MySqlDataAdapter(sentenciaSQL, c.conexion)
        todosDiametro.Clear()
        q_select.Fill(todosDiametro)
        'Cerrar BBDD
        c.cerrarConexion()
        GetDiametro = todosDiametro
    End Function
    ''' <summary>
    ''' Same query as GetDiametro, but into a separate table, so refilling one does not clear rows
    ''' out from under a control bound to the other.
    ''' </summary>
    Function GetDiametro2() As DataTable
        'Conectar con base de datos
        Dim c As New Conexion
        If c.isOpen = False Then
            c.abrirConexion()
        End If
        'SQL 
        Dim sentenciaSQL As String = ""
        sentenciaSQL = "SELECT diametro_pulgadas AS nombre, id_diametro AS codigo FROM gstpr_iso_diametros"
        Dim q_select As New MySqlDataAdapter(sentenciaSQL, c.conexion)
        todosDiametro2.Clear()
        q_select.Fill(todosDiametro2)
        'Cerrar BBDD
        c.cerrarConexion()
        GetDiametro2 = todosDiametro2
    End Function
    ''' <summary>
    ''' Schedule list in nombre/codigo form for pick lists.
    ''' </summary>
    Function GetSchedule() As DataTable
        'Conectar con base de datos
        Dim c As New Conexion
        If c.isOpen = False Then
            c.abrirConexion()
        End If
        'SQL 
        Dim sentenciaSQL As String = ""

        sentenciaSQL = "SELECT schedule AS nombre, id_schedule AS codigo FROM gstpr_iso_schedule"

        Dim q_select As New MySqlDataAdapter(sentenciaSQL, c.conexion)
        todosSchedule.Clear()
        q_select.Fill(todosSchedule)
        'Cerrar BBDD
        c.cerrarConexion()
        GetSchedule = todosSchedule
    End Function

    ''' <summary>
    ''' Rating list in nombre/codigo form for pick lists.
    ''' </summary>
    Function GetRating() As DataTable
        'Conectar con base de datos
        Dim c As New Conexion
        If c.isOpen = False Then
            c.abrirConexion()
        End If
        'SQL 
        Dim sentenciaSQL As String = ""

        sentenciaSQL = "SELECT rating AS nombre, id_rating AS codigo FROM gstpr_iso_rating"

        Dim q_select As New MySqlDataAdapter(sentenciaSQL, c.conexion)
        todosRating.Clear()
        q_select.Fill(todosRating)
        'Cerrar BBDD
        c.cerrarConexion()
        GetRating = todosRating
    End Function

    ''' <summary>
    ''' Base material classes in nombre/codigo form for pick lists.
    ''' </summary>
    Function GetClasesMateriales() As DataTable
        'Conectar con base de datos
        Dim c As New Conexion
        If c.isOpen = False Then
            c.abrirConexion()
        End If
        'SQL 
        Dim sentenciaSQL As String = ""
        sentenciaSQL = "SELECT material_base AS nombre, id_material_base AS codigo FROM gstpr_calidad_material_base"
        Dim q_select As New MySqlDataAdapter(sentenciaSQL, c.conexion)
        todosClasesMateriales.Clear()
        q_select.Fill(todosClasesMateriales)
        'Cerrar BBDD
        c.cerrarConexion()
        GetClasesMateriales = todosClasesMateriales
    End Function
    ''' <summary>
    ''' Builds a row filter where every space-separated word must appear in at least one String
    ''' column, with the words joined by AND. With String columns A and B and text "tubo 2", it
    ''' yields "(A like '%tubo%' or B like '%tubo%')and (A like '%2%' or B like '%2%')". Non-String
    ''' columns are never searched.
    ''' </summary>
    Function GetFiltroDatagrid(ByVal dt As DataTable, ByVal tb As TextBox) As DataTable
        Dim contador_campos As Integer = tb.Text.ToString.Split(CChar(" ")).Count 'Cuento el nº de palabras separadas por espacio
        Dim filter As String = ""
        Dim where_ate As String = ""
        Dim off_buscador As String = ""
        Dim valor_campo_actual As String = ""

        '---------- rellenar campo filtro-------------
        Dim a1 As Integer
        For a1 = 0 To contador_campos - 1

            ' Single quotes are doubled so a word such as d'x stays inside its LIKE literal. An
            ' empty text, or two spaces in a row, gives an empty word and therefore '%%', which
            ' matches any non-null value.
            valor_campo_actual = tb.Text.ToString.Split(CChar(" "))(a1).Replace("'", "''")

            If a1 = 0 Then '---filtro para la primera palabra del campo buscador--
                where_ate = ""
                Dim contador_ate_where As Integer = 0
                For Each column As DataColumn In dt.Columns
                    off_buscador = column.ColumnName
                    If column.DataType = Type.GetType("System.String") Then
                        If contador_ate_where = 0 Then
                            where_ate = off_buscador & " like '%" & valor_campo_actual & "%'"
                        Else
                            where_ate = where_ate & " or " & off_buscador & " like '%" & valor_campo_actual & "%'"
                        End If
                        contador_ate_where = contador_ate_where + 1
                    End If
                Next
                filter = "(" & where_ate & ")"
            Else '----filtro de la de más de una palabra del campo buscador----
                where_ate = ""
                Dim contador_ate_where As Integer = 0
                For Each column As DataColumn In dt.Columns
                    off_buscador = column.ColumnName
                    If column.DataType = Type.GetType("System.String") Then
                        If contador_ate_where = 0 Then
                            where_ate = off_buscador & " like '%" & valor_campo_actual & "%'"
                        Else
                            where_ate = where_ate & " or " & off_buscador & " like '%" & valor_campo_actual & "%'"
                        End If
                        contador_ate_where = contador_ate_where + 1
                    End If
                Next
                filter = filter & "and (" & where_ate & ")"
            End If

        Next
        '------ final rellenar campo filtro------------

        Dim bs As New BindingSource()
        bs.DataSource = dt
        ' With a DataTable as source, the BindingSource applies the filter to the table's
        ' DefaultView. Rows are not removed, so the returned table is dt itself, and a grid bound
        ' to it shows only matching rows.
        bs.Filter = filter

        GetFiltroDatagrid = bs.DataSource

    End Function
    ''' <summary>
    ''' Same word-by-word filter as GetFiltroDatagrid, but the words come from a plain string, for
    ''' example a button caption, instead of a TextBox.
    ''' </summary>
    Function GetFiltroDatagrid_por_Button(ByVal dt As DataTable, ByVal bt As String) As DataTable
        Dim contador_campos As Integer = bt.ToString.Split(CChar(" ")).Count 'Cuento el nº de palabras separadas por espacio
        Dim filter As String = ""
        Dim where_ate As String = ""
        Dim off_buscador As String = ""
        Dim valor_campo_actual As String = ""

        '---------- rellenar campo filtro-------------
        Dim a1 As Integer
        For a1 = 0 To contador_campos - 1

            valor_campo_actual = bt.ToString.Split(CChar(" "))(a1).Replace("'", "''")

            If a1 = 0 Then '---filtro para la primera palabra del campo buscador--
                where_ate = ""
                Dim contador_ate_where As Integer = 0
                For Each column As DataColumn In dt.Columns
                    off_buscador = column.ColumnName
                    If column.DataType = Type.GetType("System.String") Then
                        If contador_ate_where = 0 Then
                            where_ate = off_buscador & " like '%" & valor_campo_actual & "%'"
                        Else
                            where_ate = where_ate & " or " & off_buscador & " like '%" & valor_campo_actual & "%'"
                        End If
                        contador_ate_where = contador_ate_where + 1
                    End If
                Next
                filter = "(" & where_ate & ")"
            Else '----filtro de la de más de una palabra del campo buscador----
                where_ate = ""
                Dim contador_ate_where As Integer = 0
                For Each column As DataColumn In dt.Columns
                    off_buscador = column.ColumnName
                    If column.DataType = Type.GetType("System.String") Then
                        If contador_ate_where = 0 Then
                            where_ate = off_buscador & " like '%" & valor_campo_actual & "%'"
                        Else
                            where_ate = where_ate & " or " & off_buscador & " like '%" & valor_campo_actual & "%'"
                        End If
                        contador_ate_where = contador_ate_where + 1
                    End If
                Next
                filter = filter & "and (" & where_ate & ")"
            End If

        Next
        '------ final rellenar campo filtro------------

        Dim bs As New BindingSource()
        bs.DataSource = dt
        bs.Filter = filter

        GetFiltroDatagrid_por_Button = bs.DataSource

    End Function
    ''' <summary>
    ''' Filters on one column only, converting it to text so numeric columns can be matched too.
    ''' and_or joins the words. For example, "or" with "12 15" on codigo gives
    ''' "Convert(codigo,'System.String') like '%12%' or Convert(codigo,'System.String') like
    ''' '%15%'".
    ''' </summary>
    Function GetFiltroDatagrid_uncampo(ByVal and_or As String, ByVal dt As DataTable, ByVal tb As String, ByVal campo1 As String) As DataTable

        '----------------------------------Buscador generico, al buscar introduce en una clausula where cada palabra detras de haber hecho un espacio---------------------
        Dim contador_campos As Integer = tb.ToString.Split(CChar(" ")).Count 'Cuento el nº de palabras separadas por espacio
        Dim filter As String
        Dim i As Integer
        Dim valor_campo_actual As String

        '---------- rellenar campo filtro-------------
        For i = 0 To contador_campos - 1
            valor_campo_actual = tb.ToString.Split(CChar(" "))(i).Replace("'", "''")

            If i = 0 Then '---filtro para la primera palabra del campo buscador--
                ' A text of exactly "#" produces an empty filter, which removes any filter already
                ' set on the view and shows all rows.
                If tb = "#" Then
                    filter = ""
                Else
                    filter = "Convert(" & campo1 & ",'System.String') like " & "'%" & valor_campo_actual & "%'"
                End If

            Else '----filtro de la de más de una palabra del campo buscador----
                If tb = "#" Then
                    filter = ""
                Else
                    filter = filter & " " & and_or & " Convert(" & campo1 & ",'System.String') like " & "'%" & valor_campo_actual & "%'"
                End If

            End If

        Next
        '------ final rellenar campo filtro------------
        Dim bs As New BindingSource()
        bs.DataSource = dt
        bs.Filter = filter

        GetFiltroDatagrid_uncampo = bs.DataSource

    End Function
    ''' <summary>
    ''' Returns the id of a non-deleted material whose client code or description equals the given
    ''' values, or 0 when none matches. If several rows match, the last one read wins; a null id
    ''' gives -1. acciones_materiales only inserts when this returns 0.
    ''' </summary>
    Function GetExisteMaterial(ByVal cod_cliente As String, ByVal descripcion As String)
        Dim existe As Integer = 0

        'Conexion a BBDD
        Dim c As New Conexion
        If c.isOpen = False Then
            c.abrirConexion()
        End If
        ' texto_sql escapes backslashes and quotes because both values are placed inside quoted
        ' literals in the statement.
        Dim sql_pendiente As String = "SELECT id_material FROM gstpr_prod_list_material_cliente WHERE f_eliminar IS NULL AND (cod_material_cliente= '" & texto_sql(cod_cliente) & "' OR descripcion = '" & texto_sql(descripcion) & "')"
        Dim q_pendiente As New MySqlDataAdapter(sql_pendiente, c.conexion)
        lect = c.consulta(sql_pendiente)
        If Not lect.HasRows Then
            existe = 0
            lect.Close()
        Else
            While lect.Read()
                existe = IIf(IsDBNull(lect("id_material")), -1, lect("id_material"))
            End While
            lect.Close()
        End If
        c.cerrarConexion()
        GetExisteMaterial = existe
    End Function

    ''' <summary>
    ''' Performs a client-material action: 14 adds, 15 modifies and 16 soft-deletes. Optional code
    ''' arguments use "-1" for NULL through valor_o_nulo. cliente, Estandar and id_material use the
    ''' text "Null" for NULL through valor_sql. After a completed action it closes the connection
    ''' and clicks Button100 on the window; a refused add exits without that click.
    ''' </summary>
    Sub acciones_materiales(ByVal accion As Integer, ByVal id_material As String, ByVal cod_material_cliente As String, ByVal descripcion As String, ByVal cliente As String, ByVal id_material_solvirel As String, ByVal tipo_pieza As String, ByVal id_tipo_union As String, ByVal id_diametro As String, ByVal id_diametro_menor As String, ByVal id_schedule As String, ByVal id_rating As String, ByVal id_tipo_material As String, ByVal Estandar As String, ByVal id_unidad_medida As String)
        Dim sql As String

        Dim c As New Conexion

        If c.isOpen = False Then
            c.abrirConexion()
        End If

        ' Defaults to 1, so when the lock flag is non-zero the action runs without asking.
        Dim a As Integer = 1

        If ControlMateriales.bloqueo_acciones = 0 Then
            ' YesNoCancel: both No and Cancel leave a at 0, so only Yes continues.
            If MsgBox("Va a Añadir/modificar/eliminar un elemento de la base de datos, si lo añade compruebe que codigo y descripcion son nuevos, quiere continuar", MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then
                a = 1
            Else
                a = 0
            End If
        End If

        If a = 1 Then
            If accion = 14 Then 'añadir
                ' A duplicate is any live row with the same code OR the same description. Changing
                ' only one of the two is still refused.
                If GetExisteMaterial(cod_material_cliente, descripcion) = 0 Then
                    sql = "INSERT INTO gstpr_prod_list_material_cliente (cod_material_cliente, descripcion, cliente, id_material_solvirel, id_tipo_union, id_diametro, id_diametro_menor, id_schedule, id_rating, id_tipo_material, id_usuario, 
fecha, id_unidad_medida, tipo_pieza, Estandar) VALUES 
(@cod_material_cliente, @descripcion, @cliente, @id_material_solvirel, @id_tipo_union,
@id_diametro, @id_diametro_menor, @id_schedule, @id_rating, @id_tipo_material, 
" & _auth_id & ", Now(), @id_unidad_medida, @tipo_pieza, @Estandar)"

                    ' Arguments go as name/value pairs. Estandar has its commas turned into dots,
                    ' so "6,5" is stored as "6.5". id_unidad_medida and tipo_pieza pass through
                    ' unchanged.
                    ejecutar_sql(c, sql, "@cod_material_cliente", cod_material_cliente, "@descripcion", descripcion, "@cliente", valor_sql(cliente),
                                 "@id_material_solvirel", valor_o_nulo(id_material_solvirel), "@id_tipo_union", valor_o_nulo(id_tipo_union),
                                 "@id_diametro", valor_o_nulo(id_diametro), "@id_diametro_menor", valor_o_nulo(id_diametro_menor),
                                 "@id_schedule", valor_o_nulo(id_schedule), "@id_rating", valor_o_nulo(id_rating),
                                 "@id_tipo_material", valor_o_nulo(id_tipo_material), "@id_unidad_medida", id_unidad_medida,
                                 "@tipo_pieza", tipo_pieza, "@Estandar", valor_sql(Estandar.Replace(",", ".")))

                    ' Both branches paint Button108 green; only the unlocked branch adds a message
                    ' box.
                    If ControlMateriales.bloqueo_acciones = 1 Then
                        confirmacion_acciones(1)
                    Else
                        confirmacion_acciones(1)
                        MsgBox("Se ha añadido el material " & cod_material_cliente & ", " & descripcion & ".")
                    End If


                Else
                    ' A refused add paints Button108 red and returns without clicking Button100.
                    If ControlMateriales.bloqueo_acciones = 1 Then
                        confirmacion_acciones(3)
                    Else
                        confirmacion_acciones(3)
                        MsgBox("Acción no permitida, codigo cliente o descripcion ya existen")
                    End If

                    c.cerrarConexion()
                    Exit Sub
                End If

            ElseIf accion = 15 Then 'modificar
                ' The client column is not in this UPDATE, so a material keeps its client when
                ' edited. Every other descriptive column is overwritten with the passed values,
                ' including NULLs from "-1".
                sql = "UPDATE gstpr_prod_list_material_cliente SET f_modificar=  Now(), e_modificar = " & _auth_id & ", cod_material_cliente = @cod_material_cliente, descripcion = @descripcion, 
id_material_solvirel = @id_material_solvirel, id_tipo_union = @id_tipo_union, 
id_diametro = @id_diametro, 
id_diametro_menor = @id_diametro_menor, id_schedule = @id_schedule, id_rating = @id_rating, 
id_tipo_material = @id_tipo_material, id_unidad_medida = @id_unidad_medida, tipo_pieza = @tipo_pieza, Estandar = @Estandar 
WHERE id_material = @id_material"
                ejecutar_sql(c, sql, "@cod_material_cliente", cod_material_cliente, "@descripcion", descripcion,
                             "@id_material_solvirel", valor_o_nulo(id_material_solvirel), "@id_tipo_union", valor_o_nulo(id_tipo_union),
                             "@id_diametro", valor_o_nulo(id_diametro), "@id_diametro_menor", valor_o_nulo(id_diametro_menor),
                             "@id_schedule", valor_o_nulo(id_schedule), "@id_rating", valor_o_nulo(id_rating),
                             "@id_tipo_material", valor_o_nulo(id_tipo_material), "@id_unidad_medida", id_unidad_medida,
                             "@tipo_pieza", tipo_pieza, "@Estandar", valor_sql(Estandar.Replace(",", ".")), "@id_material", valor_sql(id_material))
                If ControlMateriales.bloqueo_acciones = 1 Then
                    confirmacion_acciones(1)
                Else
                    confirmacion_acciones(1)
                    MsgBox("Se ha modificado el material " & cod_material_cliente & ", " & descripcion & ".")
                End If

            ElseIf accion = 16 Then 'borrar
                ' Soft delete: only f_eliminar and e_eliminar are set. GetMateriales and
                ' GetExisteMaterial skip the row from then on, so its code and description can be
                ' used by a new material.
                sql = "UPDATE gstpr_prod_list_material_cliente SET f_eliminar= Now(), e_eliminar = " & _auth_id & " WHERE id_material = @id_material"
                ejecutar_sql(c, sql, "@id_material", valor_sql(id_material))
                If ControlMateriales.bloqueo_acciones = 1 Then
                    confirmacion_acciones(1)
                Else
                    confirmacion_acciones(1)
                    MsgBox("Se ha eliminado el material " & cod_material_cliente & ", " & descripcion & ".")
                End If
            End If

            c.cerrarConexion()
            ' Runs the window's Button100 click handler after the connection here is already
            ' closed.
            ControlMateriales.Button100.PerformClick()
        Else
            c.cerrarConexion()
        End If


    End Sub
    ''' <summary>
    ''' Maps the three radio buttons to a client condition fragment. RadioButton70 gives "" (no
    ''' filter), RadioButton71 gives id_cliente as text, and RadioButton72 gives " IS NULL ". They
    ''' are checked in that order, so if more than one is checked the last one wins; with none
    ''' checked the result is Nothing.
    ''' </summary>
    Function establecer_cliente() As String
        Dim cliente As String

        If ControlMateriales.RadioButton70.Checked = True Then
            cliente = ""
        End If
        If ControlMateriales.RadioButton71.Checked = True Then
            cliente = id_cliente
        End If
        If ControlMateriales.RadioButton72.Checked = True Then
            cliente = " IS NULL "
        End If

        establecer_cliente = cliente
    End Function
    ''' <summary>
    ''' Returns the non-deleted first-level lists of the given asunto as codigo, nombre and
    ''' fecha_limite, ordered by name. The parameter shadows the asunto field, and its Integer type
    ''' keeps the concatenated value numeric.
    ''' </summary>
    Function GetListasdeMateriales(ByVal asunto As Integer)
        'Conectar con base de datos
        Dim c As New Conexion
        If c.isOpen = False Then
            c.abrirConexion()
        End If
        'SQL 
        Dim sentenciaSQL As String = "SELECT id_lista_mat AS codigo, lista_materiales AS nombre, fecha_limite FROM gstpr_prod_list_listademateriales WHERE id_asunto= " & asunto & " AND f_eliminar IS NULL ORDER BY nombre"
        Dim q_select As New MySqlDataAdapter(sentenciaSQL, c.conexion)
        todosListasdeMateriales.Clear()
        q_select.Fill(todosListasdeMateriales)
        'Cerrar BBDD
        c.cerrarConexion()
        GetListasdeMateriales = todosListasdeMateriales
    End Function
    ''' <summary>
    ''' The IN list comes from the "codigo" cell of every row in DataGridView24, so that grid must
    ''' already show the first-level lists. With codes 3, 7 and 9 it reads "IN (3, 7, 9)". The grid
    ''' may be empty; with no rows the list is NULL, which matches nothing.
    ''' </summary>
    Function GetListasdeMateriales2nivel(ByVal asunto As Integer)
        'Conectar con base de datos
        Dim c As New Conexion
        If c.isOpen = False Then
            c.abrirConexion()
        End If

        Dim lista_todaslasmatsdeunasub As New ArrayList
        ' DataGridView24 here is the live grid on the window, so the IN list reflects whatever
        ' first-level lists it shows at the moment of the call.
        For Each Row As DataGridViewRow In ControlMateriales.DataGridView24.Rows
            Dim codigolistamateriales As String = Row.Cells("codigo").Value
            lista_todaslasmatsdeunasub.Add(codigolistamateriales)
        Next
        Dim lista_todaslasmatsdeunasub_coma As String = "NULL"
        Dim a84 As Integer = 0

        For Each o In lista_todaslasmatsdeunasub
            If a84 = 0 Then
                lista_todaslasmatsdeunasub_coma = o
            Else
                lista_todaslasmatsdeunasub_coma = lista_todaslasmatsdeunasub_coma & ", " & o
            End If
            a84 = a84 + 1
        Next

        ' A NULL solvirel_cliente is shown as 'Interna', and any other value as 'Cliente'.
        Dim sentenciaSQL As String = "SELECT id_lista_materiales2 AS codigo, lista_materiales2 AS nombre, if(solvirel_cliente IS NULL, 'Interna', 'Cliente') as Origen, id_lista_original FROM gstpr_prod_list_listademateriales_2_nivel WHERE id_lista_original IN (" & lista_todaslasmatsdeunasub_coma & ") AND f_eliminar IS NULL ORDER BY nombre"
        Dim q_select As New MySqlDataAdapter(sentenciaSQL, c.conexion)
        todosListasdeMateriales2nivel.Clear()
        q_select.Fill(todosListasdeMateriales2nivel)
        'Cerrar BBDD
        c.cerrarConexion()
        GetListasdeMateriales2nivel = todosListasdeMateriales2nivel
    End Function
    ''' <summary>
    ''' Performs a material-list action for level 1 or 2: 3 adds, 4 modifies and 5 soft-deletes. It
    ''' always asks for confirmation, whatever the lock flag. Level 1 uses fecha_limite "#" and
    ''' id_isometrico -1 for NULL. Level 2 uses proveedor "-1" and the text "Null" in
    ''' origenlistamateriales or albaran for NULL. Completed actions click Button117 (level 1) or
    ''' Button119 (level 2).
    ''' </summary>
    Sub acciones_listas_materiales(ByVal nivel As Integer, ByVal accion As Integer, ByVal id_ As Integer, ByVal lista_materiales As String, ByVal id_isometrico As Integer, ByVal asunto_l As String, ByVal fecha_limite As String, ByVal origenlistamateriales As String, ByVal proveedor As String, ByVal albaran As String, ByVal lista_original As Integer)
        Dim sql As String

        Dim c As New Conexion
        If c.isOpen = False Then
            c.abrirConexion()
        End If

        If MsgBox("Va a Añadir/modificar/eliminar una lista de mariales (de " & nivel & "º nivel) a la base de datos, quiere continuar", MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then

            If nivel = 1 Then

                If accion = 3 Then 'añadir
                    ' Level-1 names must be unique among live lists of the same asunto. Only adds
                    ' check this; a modify can rename a list onto an existing name.
                    If Not existe_lista(1, lista_materiales, valor_sql(asunto_l)) Then
                        sql = "INSERT INTO gstpr_prod_list_listademateriales (lista_materiales, id_asunto, id_usuario, fecha_limite, id_isometrico, fecha_creacion) VALUES (@lista_materiales, 
@id_asunto, " & _auth_id & ", @fecha_limite, @id_isometrico, Now())"
                        ejecutar_sql(c, sql, "@lista_materiales", lista_materiales, "@id_asunto", valor_sql(asunto_l),
                                     "@fecha_limite", IIf(fecha_limite = "#", DBNull.Value, fecha_limite),
                                     "@id_isometrico", IIf(id_isometrico = -1, DBNull.Value, id_isometrico))
                        If ControlMateriales.bloqueo_acciones = 1 Then
                            confirmacion_acciones(1)
                        Else
                            confirmacion_acciones(1)
                            MsgBox("Se ha añadido la lista de material de 1ª nivel " & lista_materiales & ".")
                        End If

                    Else
                        ' With the lock set it returns at once after painting red. Unlocked, it
                        ' first shows the refusal, then closes and returns. Neither path refreshes
                        ' the window.
                        If ControlMateriales.bloqueo_acciones = 1 Then
                            confirmacion_acciones(3)
                            c.cerrarConexion()
                            Exit Sub
                        Else
                            confirmacion_acciones(3)
                            MsgBox("Acción no permitida, lista de material ya existe")
                        End If

                        c.cerrarConexion()
                        Exit Sub
                    End If

                ElseIf accion = 4 Then 'modificar
                    ' id_ is an Integer and is concatenated directly. The editable values go
                    ' through parameters, with the same NULL rules as the insert.
                    sql = "UPDATE gstpr_prod_list_listademateriales SET f_modificar=  Now(), e_modificar = " & _auth_id & ", lista_materiales = @lista_materiales, id_asunto = @id_asunto, 
fecha_limite = @fecha_limite, id_isometrico = @id_isometrico WHERE id_lista_mat = " & id_
                    ejecutar_sql(c, sql, "@lista_materiales", lista_materiales, "@id_asunto", valor_sql(asunto_l),
                                 "@fecha_limite", IIf(fecha_limite = "#", DBNull.Value, fecha_limite),
                                 "@id_isometrico", IIf(id_isometrico = -1, DBNull.Value, id_isometrico))
                    If ControlMateriales.bloqueo_acciones = 1 Then
                        confirmacion_acciones(1)
                    Else
                        confirmacion_acciones(1)
                        MsgBox("Se ha modificado la lista de material de 1ª nivel " & lista_materiales & ".")
                    End If

                ElseIf accion = 5 Then 'borrar
                    ' Soft delete run through Conexion.manipuladorDatos. The only values in the
                    ' statement are the Integer id_ and the audit id.
                    sql = "UPDATE gstpr_prod_list_listademateriales SET f_eliminar= Now(), e_eliminar = " & _auth_id & " WHERE id_lista_mat = " & id_
                    c.manipuladorDatos(sql)
                    If ControlMateriales.bloqueo_acciones = 1 Then
                        confirmacion_acciones(1)
                    Else
                        confirmacion_acciones(1)
                        MsgBox("Se ha eliminado la lista de material de 1ª nivel " & lista_materiales & ".")
                    End If

                End If

                c.cerrarConexion()
                ControlMateriales.Button117.PerformClick()

            ElseIf nivel = 2 Then

                If accion = 3 Then 'añadir
                    ' Level-2 names must be unique among live lists under the same original list,
                    ' so the same name may repeat under different originals.
                    If Not existe_lista(2, lista_materiales, lista_original) Then
                        ' lista_original is an Integer concatenated directly. A NULL origin value
                        ' is what GetListasdeMateriales2nivel later shows as 'Interna'.
                        sql = "INSERT INTO gstpr_prod_list_listademateriales_2_nivel (lista_materiales2, solvirel_cliente, id_lista_original, id_proveeor, albaran, e_crear, f_crear) VALUES (@lista_materiales2, 
@solvirel_cliente, " & lista_original & ", @id_proveeor, @albaran, " & _auth_id & ", Now())"
                        ejecutar_sql(c, sql, "@lista_materiales2", lista_materiales, "@solvirel_cliente", valor_sql(origenlistamateriales),
                                     "@id_proveeor", valor_o_nulo(proveedor), "@albaran", valor_sql(albaran))
                        If ControlMateriales.bloqueo_acciones = 1 Then
                            confirmacion_acciones(1)
                        Else
                            confirmacion_acciones(1)
                            MsgBox("Se ha añadido la lista de material de 2ª nivel " & lista_materiales & ".")
                        End If

                    Else
                        If ControlMateriales.bloqueo_acciones = 1 Then
                            confirmacion_acciones(3)
                        Else
                            confirmacion_acciones(3)
                            MsgBox("Acción no permitida, lista de material ya existe")
                        End If

                        c.cerrarConexion()
                        Exit Sub
                    End If

                ElseIf accion = 4 Then 'modificar
                    ' The UPDATE also rewrites id_lista_original, so an edit can move a
                    ' second-level list under another first-level list.
                    sql = "UPDATE gstpr_prod_list_listademateriales_2_nivel SET f_modificar=  Now(), e_modificar = " & _auth_id & ", lista_materiales2 = @lista_materiales2, 
solvirel_cliente = @solvirel_cliente, id_lista_original = " & lista_original & ", id_proveeor = @id_proveeor, albaran = 
@albaran WHERE id_lista_materiales2 = " & id_
                    ejecutar_sql(c, sql, "@lista_materiales2", lista_materiales, "@solvirel_cliente", valor_sql(origenlistamateriales),
                                 "@id_proveeor", valor_o_nulo(proveedor), "@albaran", valor_sql(albaran))
                    If ControlMateriales.bloqueo_acciones = 1 Then
                        confirmacion_acciones(1)
                    Else
                        confirmacion_acciones(1)
                        MsgBox("Se ha modificado la lista de material de 2ª nivel " & lista_materiales & ".")
                    End If

                ElseIf accion = 5 Then 'borrar
                    sql = "UPDATE gstpr_prod_list_listademateriales_2_nivel SET f_eliminar= Now(), e_eliminar = " & _auth_id & " WHERE id_lista_materiales2 = " & id_
                    c.manipuladorDatos(sql)
                    If ControlMateriales.bloqueo_acciones = 1 Then
                        confirmacion_acciones(1)
                    Else
                        confirmacion_acciones(1)
                        MsgBox("Se ha eliminado la lista de material de 2ª nivel " & lista_materiales & ".")
                    End If

                End If

                c.cerrarConexion()
                ControlMateriales.Button119.PerformClick()

            End If
        Else
            c.cerrarConexion()
        End If
    End Sub
    ''' <summary>
    ''' Paints Button108 as the action result: 1 green for done, 2 yellow, 3 red for refused. Any
    ''' other value leaves the colour unchanged.
    ''' </summary>
    Function confirmacion_acciones(ByVal opcion As Integer)
        If opcion = 1 Then
            ControlMateriales.Button108.BackColor = Color.Green
        ElseIf opcion = 2 Then
            ControlMateriales.Button108.BackColor = Color.Yellow
        ElseIf opcion = 3 Then
            ControlMateriales.Button108.BackColor = Color.Red
        End If
    End Function
    ''' <summary>
    ''' Returns the elements of one list with a "code - description" material label and four state
    ''' columns. Each subquery looks at the element's open state rows (fecha_fin_estado NULL,
    ''' id_estado at most 4) and shows a date only when the highest of them equals its own state.
    ''' For example, an open state 2 fills Prevision_entrega, and the other three columns get ''.
    ''' </summary>
    Function Get_rellenar_lista_materiales(ByVal id_lista_material As Integer)
        'Conectar con base de datos
        Dim c As New Conexion
        If c.isOpen = False Then
            c.abrirConexion()
        End If
        'SQL 
        Dim sentenciaSQL As String = "SELECT 
l.id_elementos_lista,
l.id_material,
CONCAT(mc.cod_material_cliente, ' - ', mc.descripcion) as Material,
l.cantidad,
l.cantidad_recibida,
l.colada,
l.fecha_limite,
(SELECT if(max(e1.id_estado)=1, e1.fecha, '') FROM gstpr_prod_list_estadoselementos as e1 where e1.fecha_fin_estado IS NULL AND e1.id_elemento=l.id_elementos_lista AND e1.id_estado <=4) AS Solicitado,
(SELECT if(max(e1.id_estado)=2, e1.fecha, '') FROM gstpr_prod_list_estadoselementos as e1 where e1.fecha_fin_estado IS NULL AND e1.id_elemento=l.id_elementos_lista AND e1.id_estado <=4)  as Prevision_entrega,
(SELECT if(max(e1.id_estado)=3, e1.fecha, '') FROM gstpr_prod_list_estadoselementos as e1 where e1.fecha_fin_estado IS NULL AND e1.id_elemento=l.id_elementos_lista AND e1.id_estado <=4)  as reclamado,
(SELECT if(max(e1.id_estado)=4, e1.fecha, '') FROM gstpr_prod_list_estadoselementos as e1 where e1.fecha_fin_estado IS NULL AND e1.id_elemento=l.id_elementos_lista AND e1.id_estado <=4)  as Recepcionado,
-- (SELECT le.estado FROM gstpr_prod_list_estadoselementos as e1 LEFT JOIN gstpr_prod_list_estados as le on le.id_estado_list_material=e1.id_estado where e1.id_elemento=l.id_elementos_lista AND e1.id_estado > 4) 
'' as estado_fabricacion
FROM gstpr_prod_list_elementosdelalista as l
LEFT JOIN gstpr_prod_list_estadoselementos as e on e.id_elemento=l.id_elementos_lista
LEFT JOIN gstpr_prod_list_material_cliente as mc on mc.id_material=l.id_material
WHERE l.id_lista = " & id_lista_material & " GROUP BY l.id_elementos_lista"
        ' The LEFT JOIN on states repeats each element once per state row; GROUP BY
        ' id_elementos_lista folds those back to one row per element. estado_fabricacion is always
        ' ''.
        Dim q_select As New MySqlDataAdapter(sentenciaSQL, c.conexion)
        todosRellenarListaMateriales.Clear()
        q_select.Fill(todosRellenarListaMateriales)
        'Cerrar BBDD
        c.cerrarConexion()
        Get_rellenar_lista_materiales = todosRellenarListaMateriales
    End Function
    ''' <summary>
    ''' Adds a pick list over the lower half of txt, filled from the nombre and codigo columns of
    ''' tb. Its name encodes tb.Namespace and txt's X and Y, for example "lb_dia_120_40".
    ''' ListBox1_SelectedIndexChanged splits that name on "_" and reads parts 2 and 3 as X and Y, so
    ''' the Namespace must not contain "_". An empty Namespace ("lb__120_40") still works. It
    ''' returns 1 every time.
    ''' </summary>
    Function Get_Listbox(ByVal txt As TextBox, ByVal tb As DataTable) As Integer
        Dim lb As New ListBox
        lb.Name = "lb_" & tb.Namespace & "_" & txt.Location.X & "_" & txt.Location.Y
        lb.Location = New Point(txt.Location.X, txt.Location.Y + txt.Height / 2)
        lb.Width = txt.Width
        lb.Visible = True
        lb.BringToFront()
        AddHandler lb.SelectedIndexChanged, AddressOf ListBox1_SelectedIndexChanged
        For Each ROW As DataRow In tb.Rows
            lb.Items.Add(New LBItem(ROW("nombre"), ROW("codigo")))
        Next
        ' BringToFront only has an effect once the list has a parent, hence the second call after
        ' it is added to txt's container.
        txt.Parent.Controls.Add(lb)
        lb.BringToFront()
        Get_Listbox = 1
    End Function
    ''' <summary>
    ''' Finds the TextBox whose location matches the X and Y encoded in the list's name. It writes
    ''' the chosen name into that TextBox and appends "_" and the code to its Name, so the code can
    ''' be read back later. Each new choice appends another suffix. The list is then hidden, not
    ''' removed.
    ''' </summary>
    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As ListBox, ByVal e As EventArgs)
        Dim sl As LBItem = CType(sender.SelectedItem, LBItem)
        For Each ct As Control In sender.Parent.Controls
            If TypeOf ct Is TextBox Then
                Dim tb As TextBox = CType(ct, TextBox)
                ' The name parts are text; the comparison converts them to numbers implicitly, so
                ' "120" matches a Location.X of 120.
                If tb.Location.X = sender.Name.Split("_")(2) And tb.Location.Y = sender.Name.Split("_")(3) Then
                    tb.Text = sl.contenido
                    tb.Name = tb.Name & "_" & sl.valor.ToString
                End If
            End If
        Next
        sender.Visible = False
    End Sub
    ''' <summary>
    ''' List item carrying a display text and a code. ToString returns the text, so the ListBox
    ''' shows names while the code stays available in valor.
    ''' </summary>
    Class LBItem
        Public contenido As String
        Public valor As String
        Sub New(ByVal cont As String, ByVal val As String)
            contenido = cont
            valor = val
        End Sub
        Public Overrides Function ToString() As String
            Return contenido
        End Function
    End Class
    ''' <summary>
    ''' Returns distinct suppliers found on the delivery notes of an asunto. The name comes from an
    ''' external supplier table matched on the part of id_subcontratista after its last "_": "S_123"
    ''' matches code 123, and a value with no "_" is used whole. With no match, nombre is NULL
    ''' because of the LEFT JOIN.
    ''' </summary>
    Function Getproveedores(ByVal asunto As Integer) As DataTable
        'Conectar con base de datos
        Dim c As New Conexion
        If c.isOpen = False Then
            c.abrirConexion()
        End If
        'SQL 
        Dim sentenciaSQL As String = "SELECT DISTINCT p.RazonSocial AS nombre, a.id_subcontratista AS codigo FROM gstpr_prod_subc_albaranes as a 
LEFT JOIN  murano.murano_Proveedores AS p ON p.CodigoProveedor = SUBSTRING_INDEX(a.id_subcontratista, '_', -1) AND p.CodigoEmpresa = 1001 
WHERE a.id_asunto = " & asunto

        Dim q_select As New MySqlDataAdapter(sentenciaSQL, c.conexion)
        todosProveedores.Clear()
        q_select.Fill(todosProveedores)
        'Cerrar BBDD
        c.cerrarConexion()
        Getproveedores = todosProveedores
    End Function
    ''' <summary>
    ''' Same one-column word filter as GetFiltroDatagrid_uncampo, but without the "#" case, so "#"
    ''' is searched for literally.
    ''' </summary>
    Function GetFiltrolistbox_uncampo(ByVal and_or As String, ByVal dt As DataTable, ByVal tb As String, ByVal campo1 As String) As DataTable

        '----------------------------------Buscador generico, al buscar introduce en una clausula where cada palabra detras de haber hecho un espacio---------------------
        Dim contador_campos As Integer = tb.ToString.Split(CChar(" ")).Count 'Cuento el nº de palabras separadas por espacio
        Dim filter As String
        Dim i As Integer
        Dim valor_campo_actual As String

        '---------- rellenar campo filtro-------------
        For i = 0 To contador_campos - 1
            valor_campo_actual = tb.ToString.Split(CChar(" "))(i).Replace("'", "''")

            If i = 0 Then '---filtro para la primera palabra del campo buscador--
                filter = "Convert(" & campo1 & ",'System.String') like " & "'%" & valor_campo_actual & "%'"

            Else '----filtro de la de más de una palabra del campo buscador----

                filter = filter & " " & and_or & " Convert(" & campo1 & ",'System.String') like " & "'%" & valor_campo_actual & "%'"

            End If

        Next
        '------ final rellenar campo filtro------------
        Dim bs As New BindingSource()
        bs.DataSource = dt
        bs.Filter = filter

        GetFiltrolistbox_uncampo = bs.DataSource

    End Function
    ''' <summary>
    ''' Returns the stored cantidad_recibida of one list element, or 0 when the element does not
    ''' exist or the value is NULL.
    ''' </summary>
    Function CantidadRecibidaAnterior(ByVal elemento As Integer) As Decimal
        Dim cantidad_recibida As Decimal

        'Conexion a BBDD
        Dim c As New Conexion
        If c.isOpen = False Then
            c.abrirConexion()
        End If
        Dim sql_pendiente As String = "SELECT cantidad_recibida FROM gstpr_prod_list_elementosdelalista WHERE id_elementos_lista = " & elemento

        Dim q_pendiente As New MySqlDataAdapter(sql_pendiente, c.conexion)
        lect = c.consulta(sql_pendiente)
        If Not lect.HasRows Then
            cantidad_recibida = Decimal.Parse(0)
            lect.Close()
        Else
            While lect.Read()
                If IsDBNull(lect("cantidad_recibida")) Then
                    cantidad_recibida = Decimal.Parse(0)
                Else
                    cantidad_recibida = Decimal.Parse(lect("cantidad_recibida"))
                End If
            End While
            lect.Close()
        End If
        c.cerrarConexion()
        CantidadRecibidaAnterior = cantidad_recibida
    End Function
    ''' <summary>
    ''' Returns the Estandar value of the material behind a list element, or 0 when there is no row
    ''' or the value is NULL. The WHERE clause on e makes the LEFT JOIN behave as an inner join, so
    ''' an unknown element gives no row.
    ''' </summary>
    Function LargoElemento(ByVal elemento As Integer) As Decimal
        Dim largo As Decimal

        'Conexion a BBDD
        Dim c As New Conexion
        If c.isOpen = False Then
            c.abrirConexion()
        End If
        Dim sql_pendiente As String = "SELECT m.Estandar FROM gstpr_prod_list_material_cliente as m LEFT JOIN gstpr_prod_list_elementosdelalista as e on e.id_material=m.id_material WHERE e.id_elementos_lista = " & elemento

        Dim q_pendiente As New MySqlDataAdapter(sql_pendiente, c.conexion)
        lect = c.consulta(sql_pendiente)
        If Not lect.HasRows Then
            largo = Decimal.Parse(0)
            lect.Close()
        Else
            While lect.Read()
                If IsDBNull(lect("Estandar")) Then
                    largo = Decimal.Parse(0)
                Else
                    largo = Decimal.Parse(lect("Estandar"))
                End If
            End While
            lect.Close()
        End If
        c.cerrarConexion()
        LargoElemento = largo
    End Function
    ''' <summary>
    ''' Inserts a list element, takes its id from Conexion.ultimo_id, closes any open state for that
    ''' id, and opens its first state with estado_suministro. The quantity has its commas turned
    ''' into dots, so 2,5 becomes 2.5, a valid SQL number. fecha_limite is quoted after escaping
    ''' with texto_sql.
    ''' </summary>
    Function GetanadirElementoLista(ByVal id_lista_material_nivel1 As Integer, ByVal id_material_base_datos As Integer, ByVal cantidad As Decimal, ByVal fecha_limite_lista_seleccionada As String, ByVal estado_suministro As Integer, ByVal colada As Integer, ByVal largo As Decimal)
        Dim a As Object

        'Conexion a BBDD
        Dim c As New Conexion
        If c.isOpen = False Then
            c.abrirConexion()
        End If

        Dim sql_insert As String = "INSERT INTO gstpr_prod_list_elementosdelalista (id_lista, id_material, cantidad, fecha_limite, colada, usuario, fecha_creacion)
        VALUES (" & id_lista_material_nivel1 & ", " & id_material_base_datos & ", " & cantidad.ToString.Replace(",", ".") & ", '" & texto_sql(fecha_limite_lista_seleccionada) & "', " & colada & ", " & _auth_id & ", Now())"

        c.manipuladorDatos(sql_insert)

        ' The close-then-insert steps below depend on this id; if ultimo_id returned another row's
        ' id, the state rows would be attached to that row.
        Dim ultimo_añadido As Integer = c.ultimo_id("gstpr_prod_list_elementosdelalista")

        sql_insert = "UPDATE gstpr_prod_list_estadoselementos SET fecha_fin_estado = Now(), usuario_fin_estado = " & _auth_id & " WHERE id_elemento = " & ultimo_añadido & " AND fecha_fin_estado IS NULL"
        c.manipuladorDatos(sql_insert)

        sql_insert = "INSERT INTO gstpr_prod_list_estadoselementos (id_elemento, id_estado, fecha, usuario)
        VALUES (" & ultimo_añadido & ", " & estado_suministro & ", Now(), " & _auth_id & ")"

        c.manipuladorDatos(sql_insert)

        c.cerrarConexion()

        GetanadirElementoLista = a
    End Function
    ''' <summary>
    ''' Records a delivery. The element's cantidad_recibida is set to cantidad, its open state is
    ''' closed, and a state-4 row is opened with cantidad_recibida as the delivered amount and the
    ''' location. A despiece row with that amount and largo, with zero pieces, is then added.
    ''' Location texts of "#" become NULL; others are escaped and quoted.
    ''' </summary>
    Function Getrecibido(ByVal cantidad As Decimal, ByVal id_elementos_lista As Integer, ByVal largo As Decimal, ByVal cantidad_recibida As Decimal, ByVal u_delegacion As Integer, ByVal u_lugar As String, ByVal u_eje_x As String, ByVal u_eje_y As String, ByVal u_eje_z As String)
        Dim a As Object

        'Conexion a BBDD
        Dim c As New Conexion
        If c.isOpen = False Then
            c.abrirConexion()
        End If

        Dim sql_insert As String = "UPDATE gstpr_prod_list_elementosdelalista SET usuario_modifica = " & _auth_id & ", fecha_modifica = Now(), cantidad_recibida = " & cantidad.ToString.Replace(",", ".") & " 
WHERE id_elementos_lista = " & id_elementos_lista

        c.manipuladorDatos(sql_insert)

        ' Closing must come before the insert. The UPDATE matches every open row of the element,
        ' so running it afterwards would also close the new state-4 row.
        sql_insert = "UPDATE gstpr_prod_list_estadoselementos SET fecha_fin_estado = Now(), usuario_fin_estado = " & _auth_id & " WHERE id_elemento = " & id_elementos_lista & " AND fecha_fin_estado IS NULL"
        c.manipuladorDatos(sql_insert)

        ' State 4 is the one Get_rellenar_lista_materiales reports under Recepcionado.
        sql_insert = "INSERT INTO gstpr_prod_list_estadoselementos (id_elemento, id_estado, fecha, usuario, cantidad, ubicacion_delegacion, ubicacion_lugar, ubicacion_eje_x, ubicacion_eje_y, ubicacion_eje_z)
        VALUES (" & id_elementos_lista & ", 4, Now(), " & _auth_id & ", " & cantidad_recibida.ToString.Replace(",", ".") & ", " & u_delegacion & ", " & IIf(u_lugar = "#", "Null", "'" & texto_sql(u_lugar) & "'") & ", 
        " & IIf(u_eje_x = "#", "Null", "'" & texto_sql(u_eje_x) & "'") & ", " & IIf(u_eje_y = "#", "Null", "'" & texto_sql(u_eje_y) & "'") & ", " & IIf(u_eje_z = "#", "Null", "'" & texto_sql(u_eje_z) & "'") & ")"

        c.manipuladorDatos(sql_insert)

        sql_insert = "INSERT INTO gstpr_prod_list_despiece (id_elementos_lista, cantidad, largo, pz_resto, pz_enteras, origen, id_resto, usuario, fecha_alta) VALUES
(" & id_elementos_lista & ", " & cantidad_recibida.ToString.Replace(",", ".") & ", " & largo.ToString.Replace(",", ".") & ", 0, 0, Null, Null, " & _auth_id & ", Now())"

        c.manipuladorDatos(sql_insert)

        c.cerrarConexion()

        Getrecibido = a
    End Function
    ''' <summary>
    ''' Returns the element's open state rows, joined to its ordered quantity and deadline; an
    ''' element whose states are all closed gives an empty table.
    ''' </summary>
    Function GetConsultaEstado(ByVal id_elemento As Integer) As DataTable
        'Conectar con base de datos
        Dim c As New Conexion
        If c.isOpen = False Then
            c.abrirConexion()
        End If
        'SQL 
        Dim sentenciaSQL As String = "SELECT e.id_estado, e.fecha, l.cantidad, l.fecha_limite FROM gstpr_prod_list_estadoselementos  as e
LEFT JOIN gstpr_prod_list_elementosdelalista as l on l.id_elementos_lista=e.id_elemento
WHERE e.fecha_fin_estado IS NULL AND e.id_elemento= " & id_elemento
        Dim q_select As New MySqlDataAdapter(sentenciaSQL, c.conexion)
        todosDatosEstado.Clear()
        q_select.Fill(todosDatosEstado)
        'Cerrar BBDD
        c.cerrarConexion()
        GetConsultaEstado = todosDatosEstado
    End Function
    ''' <summary>
    ''' Moves an element to a new state: it closes every open state row, then opens one with
    ''' estado_suministro. Reversing the two statements would close the new row as well, leaving the
    ''' element with no open state.
    ''' </summary>
    Function GetCambioEstado(ByVal estado_suministro As Integer, ByVal id_elementos_lista As Integer)
        Dim a As Object

        'Conexion a BBDD
        Dim c As New Conexion
        If c.isOpen = False Then
            c.abrirConexion()
        End If

        Dim sql_insert As String = "UPDATE gstpr_prod_list_estadoselementos SET fecha_fin_estado = Now(), usuario_fin_estado = " & _auth_id & " WHERE id_elemento = " & id_elementos_lista & " AND fecha_fin_estado IS NULL"
        c.manipuladorDatos(sql_insert)

        sql_insert = "INSERT INTO gstpr_prod_list_estadoselementos (id_elemento, id_estado, fecha, usuario)
        VALUES (" & id_elementos_lista & ", " & estado_suministro & ", Now(), " & _auth_id & ")"

        c.manipuladorDatos(sql_insert)

        c.cerrarConexion()

        GetCambioEstado = a
    End Function
    'Ejecuta una sentencia con parametros (pares nombre, valor)
    Private Sub ejecutar_sql(ByVal c As Conexion, ByVal sql As String, ByVal ParamArray parametros() As Object)
        ' Using disposes the command even if ExecuteNonQuery throws; the connection belongs to the
        ' caller, who closes it.
        Using cmd As New MySqlCommand(sql, c.conexion)
            ' Steps through name/value pairs. With five items i takes 0 and 2, so a trailing name
            ' without a value is ignored. AddWithValue infers each parameter type from its value,
            ' and DBNull.Value is sent as NULL.
            For i As Integer = 0 To parametros.Length - 2 Step 2
                cmd.Parameters.AddWithValue(CStr(parametros(i)), parametros(i + 1))
            Next
            cmd.ExecuteNonQuery()
        End Using
    End Sub
    'Valor de un codigo opcional: -1 equivale a Null
    Private Function valor_o_nulo(ByVal valor As String) As Object
        ' The String is compared numerically to -1, so "-1" and "-1.0" both give NULL. Non-numeric
        ' text such as "" throws InvalidCastException.
        If valor = -1 Then
            Return DBNull.Value
        End If
        Return valor
    End Function
    'Valor de un parametro: Nothing o el texto Null equivalen a Null
    Private Function valor_sql(ByVal valor As String) As Object
        ' Case and surrounding spaces are ignored, so " null " becomes NULL, while "" is passed on
        ' as an empty string.
        If valor Is Nothing OrElse String.Equals(valor.Trim(), "Null", StringComparison.OrdinalIgnoreCase) Then
            Return DBNull.Value
        End If
        Return valor
    End Function
    'Escapa un texto para usarlo entre comillas en una sentencia SQL
    Private Function texto_sql(ByVal valor As String) As String
        If valor Is Nothing Then
            Return valor
        End If
        ' Doubles backslashes and single quotes for a quoted MySQL literal: a'b\c becomes a''b\\c.
        ' MySQL treats a backslash in a string literal as an escape by default, so it must be
        ' doubled to stay literal.
        Return valor.Replace("\", "\\").Replace("'", "''")
    End Function
    'Indica si ya existe una lista no eliminada con ese nombre (nivel 1 por asunto, nivel 2 por lista original)
    Private Function existe_lista(ByVal nivel As Integer, ByVal nombre As String, ByVal ambito As Object) As Boolean
        Dim c As New Conexion
        If c.isOpen = False Then
            c.abrirConexion()
        End If
        Dim sql As String
        If nivel = 1 Then
            sql = "SELECT COUNT(*) FROM gstpr_prod_list_listademateriales WHERE f_eliminar IS NULL AND lista_materiales = @nombre AND id_asunto = @ambito"
        Else
            sql = "SELECT COUNT(*) FROM gstpr_prod_list_listademateriales_2_nivel WHERE f_eliminar IS NULL AND lista_materiales2 = @nombre AND id_lista_original = @ambito"
        End If
        Dim existe As Boolean
        Using cmd As New MySqlCommand(sql, c.conexion)
            cmd.Parameters.AddWithValue("@nombre", nombre)
            cmd.Parameters.AddWithValue("@ambito", ambito)
            ' Any count above zero means the name is taken. A DBNull ambito makes "= @ambito"
            ' unknown in SQL, so the count is 0 and the name is treated as free.
            existe = Convert.ToInt64(cmd.ExecuteScalar()) > 0
        End Using
        c.cerrarConexion()
        Return existe
    End Function
End Class
