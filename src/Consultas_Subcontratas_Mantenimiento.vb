' Reads and writes subcontractor maintenance data. It serves lookup lists of suppliers, purchase
' orders, agrupaciones, alias articles and increments, and it manages albaran headers, their
' lines, the increments applied to each line and a filtered summary report of those lines. Each
' method opens its own Conexion and closes it before returning. Reads fill a DataTable field that
' is cleared and reused. Each write runs one transaction that ends with an audit row in
' gstpr_procesos_guardados; on error it rolls back, shows a message and logs to gstpr_errores.
' Composite codes travel between methods as strings: suppliers as "CodigoEmpresa_CodigoProveedor"
' and orders as "EjercicioPedido_SeriePedido_NumeroPedido". GetexisteAlbaran returns -1 for a
' missing header, the same value GetAliasDatosAlbaran takes as its cue to create one.
Imports System.Globalization
Imports MySqlConnector
''' <summary>
''' Each instance is bound to one asunto, read by GetSubcuntratista, GetAlias, GetPedidos,
''' GetAliasDatosAlbaran and GetFiltroLineaAlbaran, and to one user id stamped on every write.
''' </summary>
Public Class Consultas_Subcontratas_Mantenimiento

    ''' <summary>
    ''' User id concatenated unquoted into SQL for the creator, modifier, deleter and audit columns,
    ''' so it has to hold numeric text.
    ''' </summary>
    Public _auth_id As String
    Public _permisos As ArrayList
    Public N_ot_ As Integer
    ''' <summary>
    ''' Asunto id concatenated unquoted into queries; it filters orders, aliases and the report, and
    ''' is stored on each new albaran header.
    ''' </summary>
    Public asunto As Integer
    Public subcontratista As Integer

    ''' <summary>
    ''' Result tables, one per lookup. Each is cleared and refilled in place by its method and
    ''' returned by reference, so a caller holding the table sees it change on the next call. Clear
    ''' removes rows only, so columns added by an earlier Fill remain.
    ''' </summary>
    Dim todosIncrementos As New DataTable
    Dim todosDatosnotNueva As New DataTable
    Dim todossubcontratistas As New DataTable
    Dim todossubcontratistas_bbdd As New DataTable
    Dim todosPedidos As New DataTable
    Dim todosposicion As New DataTable
    Dim todosalbaranes As New DataTable
    Dim todosidentificador As New DataTable
    Dim todosarticulos As New DataTable
    ''' <summary>
    ''' Shared by GetVerLineaAlbaran and GetFiltroLineaAlbaran. Calling either one wipes and refills
    ''' the rows the other returned, and the column set accumulates from both queries.
    ''' </summary>
    Dim VerlineaAlbaran As New DataTable
    Dim todosarticulos_bbdd As New DataTable
    Dim todosalias As New DataTable
    ''' <summary>
    ''' Last result of GetexisteAlbaran or GetexisteIdentificador; both overwrite it, with -1
    ''' meaning no match.
    ''' </summary>
    Private Existe_albaran As Integer

    ''' <summary>
    ''' asunto and N_ot_ arrive as strings and are converted implicitly to the Integer fields, so
    ''' non-numeric text raises a cast exception here.
    ''' </summary>
    Public Sub New(asunto As String, N_ot_ As String, _auth_id As String)
        Me.N_ot_ = N_ot_
        Me.asunto = asunto
        Me._auth_id = _auth_id
    End Sub

    ''' <summary>
    ''' Returns the not row for id_not unless it is soft-deleted, adding ultimo_dia as the latest
    ''' production date reached through the left join.
    ''' </summary>
    Public Function GetDatosNot_nueva(id_not As Integer) As DataTable
        ' Pattern shared by every method: a fresh Conexion per call, opened if isOpen reports it
        ' closed, and closed in Finally after Fill so that a failed query still closes it.
        Dim m_Conexion As New Conexion
        If Not m_Conexion.isOpen() Then
            m_Conexion.abrirConexion()
        End If
        Dim consultaSql = "SELECT n.id_not as codigo, n.not_nueva AS nombre, n.fecha, n.fecha_fin, n.descripcion, n.tag, n.observaciones, MAX( p.fecha ) AS ultimo_dia FROM gstpr_prod_not AS n
                            LEFT JOIN gstpr_prod_produccion AS p ON p.id_not = n.id_not WHERE n.fecha_eliminacion IS NULL AND n.id_not = " & id_not & " ORDER BY n.id_not desc"
        Dim comando = New MySqlDataAdapter(consultaSql, m_Conexion.conexion)
        todosDatosnotNueva.Clear()
        Try
            comando.Fill(todosDatosnotNueva)
        Finally
            m_Conexion.cerrarConexion()
        End Try
        Return todosDatosnotNueva
    End Function

    ''' <summary>
    ''' Lists distinct suppliers (codigo in the form "CodigoEmpresa_CodigoProveedor") that have
    ''' purchase order lines whose project matches this asunto and whose article falls in
    ''' id_agrupacion. An id_pedido of "x" drops the order filter.
    ''' </summary>
    Public Function GetSubcuntratista(id_agrupacion As Integer, id_pedido As String) As DataTable
        Dim m_Conexion As New Conexion
        If Not m_Conexion.isOpen() Then
            m_Conexion.abrirConexion()
        End If
        Dim where_pedido As String
        If id_pedido = "x" Then
            where_pedido = ""
        Else
            ' id_pedido must have three underscore-separated parts, as GetPedidos produces:
            ' "E_S_N" gives EjercicioPedido E, SeriePedido S and NumeroPedido N. Fewer than three
            ' parts throws IndexOutOfRangeException.
            where_pedido = " And cp.EjercicioPedido = '" & Escapar(id_pedido.Split("_")(0)) & "' And cp.SeriePedido = '" & Escapar(id_pedido.Split("_")(1)) & "' And cp.NumeroPedido = '" & Escapar(id_pedido.Split("_")(2)) & "'"
        End If


        ' The derived table ar maps each article to an agrupacion through its subfamily row, the
        ' matching family row and the grouped-products table, falling back to a fixed agrupacion
        ' id when no grouping row matches. Because the OR join can match several rows per article,
        ' the table is grouped by article. Because a.id_asunto and ar.id_agrupacion are tested in
        ' WHERE, those LEFT JOINs act as inner joins, and lines with no asunto or agrupacion are
        ' dropped.
        Dim consultaSql = "SELECT DISTINCT
	CONCAT(cp.CodigoEmpresa, '_', cp.CodigoProveedor) as codigo,
	cp.RazonSocial AS nombre
	FROM
	murano.murano_LineasPedidoProveedor AS lp
	INNER JOIN murano.murano_CabeceraPedidoProveedor AS cp ON cp.CodigoEmpresa = lp.CodigoEmpresa 
	AND cp.EjercicioPedido = lp.EjercicioPedido 
	AND cp.SeriePedido = lp.SeriePedido 
	AND cp.NumeroPedido = lp.NumeroPedido
	LEFT JOIN(
	SELECT
		a.CodigoEmpresa,
		a.CodigoArticulo,
		a.CodigoFamilia,
		a.CodigoSubfamilia,
		fam.Descripcion AS Familia,
		sub.Descripcion AS Subfamilia,
		a.DescripcionArticulo AS Articulo,
		ma.id_agrupacion,
		ma.nombre AS agrupacion 
	FROM
		murano.murano_Articulos AS a
		LEFT JOIN murano.murano_Familias AS sub ON sub.CodigoEmpresa = a.CodigoEmpresa 
		AND sub.CodigoFamilia = a.CodigoFamilia 
		AND sub.CodigoSubfamilia = a.CodigoSubfamilia
		LEFT JOIN murano.murano_Familias AS fam ON fam.CodigoEmpresa = sub.CodigoEmpresa 
		AND fam.Codigofamilia = sub.Codigofamilia 
		AND fam.CodigoSubfamilia = '**********'
		LEFT JOIN murano.murano_productos_agrupados AS mpa ON mpa.idfamilia = fam.idFamilia 
		OR mpa.idSubfamilia = sub.idFamilia
		LEFT JOIN murano.murano_agrupaciones AS ma ON ma.id_agrupacion = IFNULL( mpa.id_agrupacion, 16 ) 
     	WHERE
        a.CodigoEmpresa = 1001 
	GROUP BY
        a.CodigoEmpresa,
        a.CodigoArticulo 
	) AS ar ON ar.CodigoEmpresa = lp.CodigoEmpresa And ar.CodigoArticulo = lp.CodigoArticulo
	LEFT JOIN delegaciones AS d_sn ON d_sn.cod_delegacion_compras = lp.SeriePedido
    LEFT JOIN asuntos AS a ON a.asunto = lp.CodigoProyecto 
WHERE
        lp.CodigoEmpresa = 1001
	And a.id_asunto = " & asunto & "
	And ar.id_agrupacion= " & id_agrupacion & where_pedido
        Dim comando = New MySqlDataAdapter(consultaSql, m_Conexion.conexion)
        todossubcontratistas.Clear()
        Try
            comando.Fill(todossubcontratistas)
        Finally
            m_Conexion.cerrarConexion()
        End Try
        Return todossubcontratistas
    End Function

    ''' <summary>
    ''' Every supplier, with codigo in the same "CodigoEmpresa_CodigoProveedor" form as
    ''' GetSubcuntratista and no asunto or agrupacion filter.
    ''' </summary>
    Public Function GetSubcuntratista_bbdd() As DataTable
        Dim m_Conexion As New Conexion
        If Not m_Conexion.isOpen() Then
            m_Conexion.abrirConexion()
        End If
        Dim consultaSql = "SELECT CONCAT(s.CodigoEmpresa, '_', s.CodigoProveedor) as codigo, s.RazonSocial AS nombre FROM murano.murano_Proveedores AS s"
        Dim comando = New MySqlDataAdapter(consultaSql, m_Conexion.conexion)
        todossubcontratistas_bbdd.Clear()
        Try
            comando.Fill(todossubcontratistas_bbdd)
        Finally
            m_Conexion.cerrarConexion()
        End Try
        Return todossubcontratistas_bbdd
    End Function

    ''' <summary>
    ''' All agrupaciones as codigo and nombre. These ids are what albaran headers store as
    ''' id_posicion, and GetFiltroLineaAlbaran joins them back to get the position name.
    ''' </summary>
    Public Function Getposicion() As DataTable
        Dim m_Conexion As New Conexion
        If Not m_Conexion.isOpen() Then
            m_Conexion.abrirConexion()
        End If
        Dim consultaSql = "SELECT m.id_agrupacion as codigo, m.nombre AS nombre FROM murano.murano_agrupaciones AS m"
        Dim comando = New MySqlDataAdapter(consultaSql, m_Conexion.conexion)
        todosposicion.Clear()
        Try
            comando.Fill(todosposicion)
        Finally
            m_Conexion.cerrarConexion()
        End Try
        Return todosposicion
    End Function

    Public Function GetIncrementos(id_subcontratista As String)
        Dim m_Conexion As New Conexion
        If Not m_Conexion.isOpen() Then
            m_Conexion.abrirConexion()
        End If
        Dim consultaSql = "SELECT i.id_incr as codigo, i.nombre, i.tipo FROM gstpr_prod_subc_incrementos AS i WHERE i.id_empresa_subcontratista = '" & Escapar(id_subcontratista) & "'"
        Dim comando = New MySqlDataAdapter(consultaSql, m_Conexion.conexion)
        todosIncrementos.Clear()
        Try
            comando.Fill(todosIncrementos)
        Finally
            m_Conexion.cerrarConexion()
        End Try
        Return todosIncrementos
    End Function

    ''' <summary>
    ''' Non-deleted albaran headers of one supplier, with the id in codigo and the albaran text in
    ''' nombre; there is no asunto filter here.
    ''' </summary>
    Public Function GetAlbaranes(id_subcontratista As String)
        Dim m_Conexion As New Conexion
        If Not m_Conexion.isOpen() Then
            m_Conexion.abrirConexion()
        End If
        Dim consultaSql = "SELECT a.id_albaran as codigo, a.albaran as nombre FROM gstpr_prod_subc_albaranes AS a WHERE a.fecha_eliminar IS NULL AND a.id_subcontratista = '" & Escapar(id_subcontratista) & "'"
        Dim comando = New MySqlDataAdapter(consultaSql, m_Conexion.conexion)
        todosalbaranes.Clear()
        Try
            comando.Fill(todosalbaranes)
        Finally
            m_Conexion.cerrarConexion()
        End Try
        Return todosalbaranes
    End Function

    ''' <summary>
    ''' Every row of gstpr_mnto_posicion_gastos as codigo and nombre, with no soft-delete filter.
    ''' </summary>
    Public Function GetIdentificador()
        Dim m_Conexion As New Conexion
        If Not m_Conexion.isOpen() Then
            m_Conexion.abrirConexion()
        End If
        Dim consultaSql = "SELECT i.id_identificador as codigo, i.identificador as nombre FROM gstpr_mnto_posicion_gastos AS i"
        Dim comando = New MySqlDataAdapter(consultaSql, m_Conexion.conexion)
        todosidentificador.Clear()
        Try
            comando.Fill(todosidentificador)
        Finally
            m_Conexion.cerrarConexion()
        End Try
        Return todosidentificador
    End Function

    ''' <summary>
    ''' Computes the amount an increment adds by reading tipo and valor for id_incr. Tipo 2 gives
    ''' valor × cantidad, and tipo 1 gives valor × base_imponible with no division by 100, so valor
    ''' 0.15 on a base of 200 gives 30. Any other tipo, or an id with no row, returns 0.
    ''' </summary>
    Public Function CalculoIncremento(id_incr As Integer, cantidad As Decimal, base_imponible As Decimal) As Decimal

        Dim total_incremento As Decimal
        Dim c_tipo_incremento As Integer
        Dim cc_valor As Decimal

        Dim m_Conexion As New Conexion
        If Not m_Conexion.isOpen() Then
            m_Conexion.abrirConexion()
        End If
        Dim consultaSQL = "SELECT i.tipo, i.valor FROM gstpr_prod_subc_incrementos AS i WHERE i.id_incr = " & id_incr
        ' If several rows come back, the last one read wins; the reader is closed before the
        ' connection.
        Dim reader = m_Conexion.consulta(consultaSQL)
        While reader.Read

            c_tipo_incremento = reader("tipo")
            cc_valor = reader("valor")
        End While
        reader.Close()
        m_Conexion.cerrarConexion()

        If c_tipo_incremento = 2 Then 'unitario
            ' Decimal.Parse turns each Decimal into text and back in the current culture, so the
            ' values are unchanged: valor 2.5 and cantidad 4 give 10.
            total_incremento = Decimal.Parse(cc_valor) * Decimal.Parse(cantidad)

        ElseIf c_tipo_incremento = 1 Then 'porcentual
            total_incremento = Decimal.Parse(cc_valor) * Decimal.Parse(base_imponible)

        End If

        Return total_incremento
    End Function

    ''' <summary>
    ''' Loads one alias article row with all its columns by id_articulo, plus the description of its
    ''' linked purchasing article as nombre. nombre is NULL when articulo_compras is NULL or has no
    ''' match.
    ''' </summary>
    Public Function GetArticulos(id_articulo As Integer) As DataTable

        Dim m_Conexion As New Conexion
        If Not m_Conexion.isOpen() Then
            m_Conexion.abrirConexion()
        End If
        Dim consultaSql = "SELECT
    al.*,
    a.DescripcionArticulo AS nombre
    FROM gstpr_prod_subc_alias_art AS al
    LEFT JOIN murano.murano_Articulos AS a on a.CodigoEmpresa = 1001 AND a.CodigoArticulo=al.articulo_compras
	WHERE al.id_articulo = " & id_articulo
        Dim comando = New MySqlDataAdapter(consultaSql, m_Conexion.conexion)
        todosarticulos.Clear()
        Try
            comando.Fill(todosarticulos)
        Finally
            m_Conexion.cerrarConexion()
        End Try
        Return todosarticulos
    End Function

    ''' <summary>
    ''' Resets the article inputs on the default instance of the Subcontratas_Mantenimiento form. It
    ''' unbinds two combos, clears the text boxes and checks RadioButton3, which unchecks the other
    ''' radio buttons in its container.
    ''' </summary>
    Public Sub limpiar_articulos()
        Subcontratas_Mantenimiento.ComboBox17.DataSource = Nothing
        Subcontratas_Mantenimiento.ComboBox16.DataSource = Nothing
        Subcontratas_Mantenimiento.ComboBox15.ResetText()
        Subcontratas_Mantenimiento.TextBox38.ResetText()
        Subcontratas_Mantenimiento.TextBox35.ResetText()
        Subcontratas_Mantenimiento.TextBox36.ResetText()
        Subcontratas_Mantenimiento.TextBox5.ResetText()
        Subcontratas_Mantenimiento.RadioButton3.Checked = True
    End Sub

    ''' <summary>
    ''' Articles (code and description) whose agrupacion equals id_agrupacion, resolved by the same
    ''' family chain and fixed fallback as in GetSubcuntratista. GROUP BY collapses the duplicate
    ''' rows the OR join can produce.
    ''' </summary>
    Public Function GetArticulos_bbdd(id_agrupacion As Integer) As DataTable

        Dim m_Conexion As New Conexion
        If Not m_Conexion.isOpen() Then
            m_Conexion.abrirConexion()
        End If
        Dim consultaSql = "SELECT
	a.CodigoArticulo as codigo,
	a.DescripcionArticulo AS nombre
FROM
	murano.murano_Articulos AS a
	LEFT JOIN murano.murano_Familias AS sub ON sub.CodigoEmpresa = a.CodigoEmpresa AND sub.CodigoFamilia = a.CodigoFamilia AND sub.CodigoSubfamilia = a.CodigoSubfamilia
	LEFT JOIN murano.murano_Familias AS fam ON fam.CodigoEmpresa = sub.CodigoEmpresa AND fam.Codigofamilia = sub.Codigofamilia AND fam.CodigoSubfamilia = '**********' 
	LEFT JOIN murano.murano_productos_agrupados AS mpa ON mpa.idfamilia = fam.idFamilia OR mpa.idSubfamilia = sub.idFamilia
	LEFT JOIN murano.murano_agrupaciones AS ma ON ma.id_agrupacion = IFNULL( mpa.id_agrupacion, 16 ) 
WHERE a.CodigoEmpresa = 1001 AND ma.id_agrupacion = " & id_agrupacion & " GROUP BY a.CodigoEmpresa,	a.CodigoArticulo"

        Dim comando = New MySqlDataAdapter(consultaSql, m_Conexion.conexion)
        todosarticulos_bbdd.Clear()
        Try
            comando.Fill(todosarticulos_bbdd)
        Finally
            m_Conexion.cerrarConexion()
        End Try
        Return todosarticulos_bbdd
    End Function

    ''' <summary>
    ''' Non-deleted alias articles of this asunto at one posicion. An id_subcontratista of "x"
    ''' returns the aliases of every supplier; any other value narrows the result to that supplier
    ''' code.
    ''' </summary>
    Public Function GetAlias(posicion As Integer, id_subcontratista As String) As DataTable
        Dim m_Conexion As New Conexion
        If Not m_Conexion.isOpen() Then
            m_Conexion.abrirConexion()
        End If
        Dim id_sub As String

        If id_subcontratista = "x" Then
            id_sub = " AND a.posicion = " & posicion
        Else
            id_sub = " AND a.posicion = " & posicion & " AND a.id_subcontrata = '" & Escapar(id_subcontratista) & "'"
        End If

        Dim consultaSql = "SELECT a.id_articulo as codigo, a.alias_articulo AS nombre FROM gstpr_prod_subc_alias_art AS a WHERE a.fecha_eliminar IS NULL AND a.id_asunto = " & asunto & id_sub
        Dim comando = New MySqlDataAdapter(consultaSql, m_Conexion.conexion)
        todosalias.Clear()
        Try
            comando.Fill(todosalias)
        Finally
            m_Conexion.cerrarConexion()
        End Try
        Return todosalias
    End Function


    ''' <summary>
    ''' Distinct purchase orders of this asunto that contain articles of id_agrupacion, with
    ''' "EjercicioPedido_SeriePedido_NumeroPedido" in both columns, the format GetSubcuntratista
    ''' splits.
    ''' </summary>
    Public Function GetPedidos(id_agrupacion As Integer, id_subcontratista As String) As DataTable
        Dim m_Conexion As New Conexion
        If Not m_Conexion.isOpen() Then
            m_Conexion.abrirConexion()
        End If

        Dim where_subcontratista As String = Nothing
        If id_subcontratista = "x" Then
            where_subcontratista = ""
        Else
            ' id_subcontratista must be "company_supplier" as returned by GetSubcuntratista. Only
            ' the second underscore-separated part is matched, so "C_P" filters on CodigoProveedor
            ' P, and a value without an underscore throws IndexOutOfRangeException.
            where_subcontratista = " AND cp.CodigoProveedor= '" & Escapar(id_subcontratista.Split("_")(1)) & "'"

        End If

        Dim consultaSql = "SELECT DISTINCT
	CONCAT(lp.EjercicioPedido, '_', lp.SeriePedido, '_', lp.NumeroPedido) as codigo,
	CONCAT(lp.EjercicioPedido, '_', lp.SeriePedido, '_', lp.NumeroPedido) as nombre
	FROM
	murano.murano_LineasPedidoProveedor AS lp
	INNER JOIN murano.murano_CabeceraPedidoProveedor AS cp ON cp.CodigoEmpresa = lp.CodigoEmpresa 
	AND cp.EjercicioPedido = lp.EjercicioPedido 
	AND cp.SeriePedido = lp.SeriePedido 
	AND cp.NumeroPedido = lp.NumeroPedido
	LEFT JOIN (
	SELECT
		a.CodigoEmpresa,
		a.CodigoArticulo,
		a.CodigoFamilia,
		a.CodigoSubfamilia,
		fam.Descripcion AS Familia,
		sub.Descripcion AS Subfamilia,
		a.DescripcionArticulo AS Articulo,
		ma.id_agrupacion,
		ma.nombre AS agrupacion 
	FROM
		murano.murano_Articulos AS a
		LEFT JOIN murano.murano_Familias AS sub ON sub.CodigoEmpresa = a.CodigoEmpresa 
		AND sub.CodigoFamilia = a.CodigoFamilia 
		AND sub.CodigoSubfamilia = a.CodigoSubfamilia
		LEFT JOIN murano.murano_Familias AS fam ON fam.CodigoEmpresa = sub.CodigoEmpresa 
		AND fam.Codigofamilia = sub.Codigofamilia 
		AND fam.CodigoSubfamilia = '**********'
		LEFT JOIN murano.murano_productos_agrupados AS mpa ON mpa.idfamilia = fam.idFamilia 
		OR mpa.idSubfamilia = sub.idFamilia
		LEFT JOIN murano.murano_agrupaciones AS ma ON ma.id_agrupacion = IFNULL( mpa.id_agrupacion, 16 ) 
    WHERE
		a.CodigoEmpresa = 1001 
	GROUP BY
		a.CodigoEmpresa,
		a.CodigoArticulo 
	) AS ar ON ar.CodigoEmpresa = lp.CodigoEmpresa AND ar.CodigoArticulo = lp.CodigoArticulo
	LEFT JOIN delegaciones AS d_sn ON d_sn.cod_delegacion_compras = lp.SeriePedido
	LEFT JOIN asuntos AS a ON a.asunto = lp.CodigoProyecto 
WHERE
	lp.CodigoEmpresa = 1001 
	AND a.id_asunto = " & asunto & "
	AND ar.id_agrupacion= " & id_agrupacion & where_subcontratista
        Dim comando = New MySqlDataAdapter(consultaSql, m_Conexion.conexion)
        todosPedidos.Clear()
        Try
            comando.Fill(todosPedidos)
        Finally
            m_Conexion.cerrarConexion()
        End Try
        Return todosPedidos
    End Function

    ''' <summary>
    ''' Creates, edits or soft-deletes an alias article and logs the action in one transaction. It
    ''' returns the new id after INSERT, otherwise the id that was passed in.
    ''' </summary>
    Public Function GetAliasArticulos(ByVal accion As String, ByVal id_articulo As Integer, ByVal alias_art As String, ByVal id_subcontratista As String, ByVal id_asunto As Integer, ByVal id_posicion As Integer, ByVal unidad As String, precio As Decimal, descuento As Decimal, precio_adicional As Decimal, min_facturable As Decimal, articulo_compras As String, cargo_cliente As String, observaciones As String) As Integer

        Dim m_Conexion As New Conexion
        If Not m_Conexion.isOpen() Then
            m_Conexion.abrirConexion()
        End If

        Try
            ' Commit is reached only if every statement, including the audit insert, completes;
            ' any exception jumps to the Rollback in the Catch block.
            m_Conexion.mytrans = m_Conexion.conexion.BeginTransaction

            Dim consultaSql As String
            Dim tabla As String

            ' articulo_compras and observaciones use "#" to mean no value, which is written as SQL
            ' NULL. Decimals are formatted with ToString and their commas swapped for dots so they
            ' read as SQL numbers under a comma-decimal culture: 12,5 becomes 12.5.
            If accion = "INSERT" Then
                consultaSql = "INSERT INTO gstpr_prod_subc_alias_art (alias_articulo, id_subcontrata, id_asunto, posicion, ud, precio, descuento, precio_adicional, min_facturable, articulo_compras, cargo_cliente, 
                        observaciones, fecha_crear, empleado_crear) VALUES ('" & Escapar(alias_art) & "', '" & Escapar(id_subcontratista) & "', " & id_asunto & ", " & id_posicion & ", '" & Escapar(unidad) & "', 
                        " & precio.ToString.Replace(",", ".") & ", " & descuento.ToString.Replace(",", ".") & ", " & precio_adicional.ToString.Replace(",", ".") & ", " & min_facturable.ToString.Replace(",", ".") & ", 
                        " & IIf(articulo_compras = "#", "Null", "'" & Escapar(articulo_compras) & "'") & ", '" & Escapar(cargo_cliente) & "', " & IIf(observaciones = "#", "Null", "'" & Escapar(observaciones) & "'") & ", Now(), " & _auth_id & ")"

                m_Conexion.manipuladorDatos(consultaSql)
                ' The incoming id_articulo is replaced by the generated key, so the audit row and
                ' the return value refer to the new row.
                id_articulo = m_Conexion.ultimo_id("gstpr_prod_subc_alias_art")

            ElseIf accion = "UPDATE" Then
                consultaSql = "UPDATE gstpr_prod_subc_alias_art SET alias_articulo = '" & Escapar(alias_art) & "', id_subcontrata = '" & Escapar(id_subcontratista) & "', id_asunto = " & id_asunto & ", posicion = " & id_posicion & ", 
                        ud = '" & Escapar(unidad) & "', precio = " & precio.ToString.Replace(",", ".") & ", descuento = " & descuento.ToString.Replace(",", ".") & ", 
                        precio_adicional = " & precio_adicional.ToString.Replace(",", ".") & ", min_facturable = " & min_facturable.ToString.Replace(",", ".") & ", articulo_compras = 
                        " & IIf(articulo_compras = "#", "Null", "'" & Escapar(articulo_compras) & "'") & ", cargo_cliente = '" & Escapar(cargo_cliente) & "', observaciones = " & IIf(observaciones = "#", "Null", "'" & Escapar(observaciones) & "'") & ", 
                        fecha_modificar = Now(), empleado_modificar = " & _auth_id & " WHERE id_articulo = " & id_articulo
                m_Conexion.manipuladorDatos(consultaSql)

            ElseIf accion = "DELETE" Then
                ' DELETE only stamps fecha_eliminar and empleado_eliminar; readers such as
                ' GetAlias skip the row by testing fecha_eliminar IS NULL.
                consultaSql = "UPDATE gstpr_prod_subc_alias_art SET fecha_eliminar = Now(), empleado_eliminar = " & _auth_id & " WHERE id_articulo = " & id_articulo
                m_Conexion.manipuladorDatos(consultaSql)

            End If

            ' The audit row is written for every accion, including values other than INSERT,
            ' UPDATE or DELETE, which change no data. id_registro joins the id and the alias text
            ' with an underscore.
            tabla = "gstpr_prod_subc_alias_art"
            consultaSql = "INSERT INTO gstpr_procesos_guardados (usuario, fecha, tabla, accion, id_registro) VALUES
                (" & _auth_id & ", Now(), '" & tabla & "', '" & accion & "', '" & id_articulo & "_" & Escapar(alias_art) & "')"
            m_Conexion.manipuladorDatos(consultaSql)

            m_Conexion.mytrans.Commit()

        Catch ex As Exception
            ' On failure the transaction is rolled back, the VB Err number and description taken
            ' from the caught exception are shown, and an error row is written after the rollback.
            ' The method still returns an id, so the return value does not signal the failure.
            m_Conexion.mytrans.Rollback()
            MsgBox("Error numero: " & Err.Number & vbCrLf & Err.Description)
            Dim tabla = "gstpr_prod_subc_alias_art"
            Dim consultaSql = "INSERT INTO gstpr_errores (usuario, fecha, tabla, accion, id_registro, error_num, error_descr) VALUES
                (" & _auth_id & ", Now(), '" & tabla & "', '" & accion & "', '" & id_articulo & "_" & Escapar(alias_art) & "', '" & Err.Number & "', '" & Escapar(Err.Description) & "')"
            m_Conexion.manipuladorDatos(consultaSql)
        End Try

        m_Conexion.cerrarConexion()

        accion = Nothing
        alias_art = Nothing
        id_subcontratista = Nothing
        id_asunto = Nothing
        id_posicion = Nothing
        unidad = Nothing
        precio = Nothing
        descuento = Nothing
        min_facturable = Nothing
        articulo_compras = Nothing
        cargo_cliente = Nothing
        observaciones = Nothing

        Return id_articulo

    End Function

    ''' <summary>
    ''' Looks up a non-deleted albaran header by number, supplier and posicion and returns its id,
    ''' or -1 when none exists; GetAliasDatosAlbaran reads that -1 as a request to create the
    ''' header. With several matches, the last row read is returned. The result is also kept in
    ''' Existe_albaran and returned as Object.
    ''' </summary>
    Public Function GetexisteAlbaran(albaran As String, id_subcontratista As String, id_posicion As Integer)

        Dim m_Conexion As New Conexion
        If Not m_Conexion.isOpen() Then
            m_Conexion.abrirConexion()
        End If
        Dim consultaSQL = "SELECT a.id_albaran, a.fecha, a.albaran FROM gstpr_prod_subc_albaranes AS a WHERE a.fecha_eliminar IS NULL AND a.albaran = '" & Escapar(albaran) & "' AND a.id_subcontratista = '" & Escapar(id_subcontratista) & "' 
                            AND a.id_posicion = " & id_posicion
        Dim reader As MySqlDataReader = m_Conexion.consulta(consultaSQL)

        If Not reader.HasRows Then
            Existe_albaran = -1
            reader.Close()
        Else
            While reader.Read
                Existe_albaran = reader("id_albaran")
            End While
            reader.Close()
        End If

        m_Conexion.cerrarConexion()

        Return Existe_albaran
    End Function

    ''' <summary>
    ''' Same lookup and -1 convention as GetexisteAlbaran, but against gstpr_mnto_posicion_gastos;
    ''' it overwrites the same Existe_albaran field.
    ''' </summary>
    Public Function GetexisteIdentificador(albaran As String, id_subcontratista As String, id_posicion As Integer)

        Dim m_Conexion As New Conexion
        If Not m_Conexion.isOpen() Then
            m_Conexion.abrirConexion()
        End If
        Dim consultaSQL = "SELECT a.id_albaran, a.fecha, a.albaran FROM gstpr_mnto_posicion_gastos AS a WHERE a.fecha_eliminar IS NULL AND a.albaran = '" & Escapar(albaran) & "' AND a.id_subcontratista = '" & Escapar(id_subcontratista) & "' 
                            AND a.id_posicion = " & id_posicion
        Dim reader As MySqlDataReader = m_Conexion.consulta(consultaSQL)

        If Not reader.HasRows Then
            Existe_albaran = -1
            reader.Close()
        Else
            While reader.Read
                Existe_albaran = reader("id_albaran")
            End While
            reader.Close()
        End If

        m_Conexion.cerrarConexion()

        Return Existe_albaran
    End Function

    ''' <summary>
    ''' Adds a line, its albaran header when needed, and its applied increments in one transaction,
    ''' returning the header id. Only accion = "INSERT" writes data; any other value only writes the
    ''' audit row.
    ''' </summary>
    Public Function GetAliasDatosAlbaran(ByVal accion As String, ByVal id_albaran As Integer, ByVal albaran As String, ByVal id_subcontratista As String, ByVal fecha As String, ByVal id_posicion As String, ByVal id_pedido As String, ByVal id_not As Integer, ByVal id_articulo As Integer,
                      ByVal f_inicio As String, ByVal f_fin As String, ByVal h_inicio As String, ByVal h_fin As String, cargo_cliente As Integer, observaciones As String, cota As Decimal, alto As Decimal, largo As Decimal, ancho As Decimal, cerrado As Integer, identificador As Integer, cantidad As Decimal, incrementos As ArrayList) As Integer

        Dim m_Conexion As New Conexion
        If Not m_Conexion.isOpen() Then
            m_Conexion.abrirConexion()
        End If

        ' Captured before id_albaran is overwritten, so the Catch block knows whether the header
        ' id came from this call.
        Dim cabecera_nueva As Boolean = (id_albaran = -1)

        Try
            m_Conexion.mytrans = m_Conexion.conexion.BeginTransaction

            Dim consultaSql As String
            Dim id_lin_albaran As Integer
            Dim tabla As String

            If accion = "INSERT" Then
                If id_albaran = -1 Then

                    ' The header takes this instance's asunto, which GetFiltroLineaAlbaran later
                    ' matches through a.id_asunto.
                    consultaSql = "INSERT INTO gstpr_prod_subc_albaranes (albaran, id_subcontratista, id_posicion, id_pedido, fecha, fecha_crear, empleado_crear, id_asunto) VALUES ('" & Escapar(albaran) & "', '" & Escapar(id_subcontratista) & "', 
                        " & id_posicion & ", '" & Escapar(id_pedido) & "', '" & Escapar(fecha) & "', Now(), " & _auth_id & ", " & asunto & ")"
                    m_Conexion.manipuladorDatos(consultaSql)
                    id_albaran = m_Conexion.ultimo_id("gstpr_prod_subc_albaranes")
                End If
                ' Sentinels map to NULL: id_not -1, identificador -1, and observaciones "x" rather
                ' than the "#" used by the alias methods. f_fin is stored only when cerrado is
                ' non-zero and is NULL otherwise, so an open line has no end date.
                consultaSql = "INSERT INTO gstpr_prod_subc_mant (id_not, id_albaran, id_articulo, f_inicio, f_fin, h_inicio, h_fin, cargo_cliente, observaciones, cota, alto, largo, ancho, cerrado, identificador, 
                        cantidad, fecha_crear, empleado_crear) VALUES (" & IIf(id_not = -1, "Null", id_not) & ", " & id_albaran & ", " & id_articulo & ", '" & Escapar(f_inicio) & "'," & IIf(cerrado = 0, "Null", "'" & Escapar(f_fin) & "'") & ", '" & Escapar(h_inicio) & "', '" & Escapar(h_fin) & "', 
                        " & cargo_cliente & "," & IIf(observaciones = "x", "Null", "'" & Escapar(observaciones) & "'") & ", " & cota.ToString.Replace(",", ".") & ", " & alto.ToString.Replace(",", ".") & ", " & largo.ToString.Replace(",", ".") & ", 
                        " & ancho.ToString.Replace(",", ".") & ", " & cerrado & ", " & IIf(identificador = -1, "Null", identificador) & ", " & cantidad.ToString.Replace(",", ".") & ", Now(), " & _auth_id & ")"
                m_Conexion.manipuladorDatos(consultaSql)

                ' The new line id becomes the id_articulo of each applied-increment row, which is
                ' how GetVerLineaAlbaran and GetFiltroLineaAlbaran join increments to lines.
                id_lin_albaran = m_Conexion.ultimo_id("gstpr_prod_subc_mant")

                If incrementos.Count > 0 Then
                    For Each i In incrementos
                        ' Each increment entry is "id#quantity". The id is parsed as a Long, and
                        ' the quantity, with commas turned into dots, as an invariant Decimal, so
                        ' "7#2,5" inserts increment 7 with 2.5. An entry without "#" or with
                        ' non-numeric parts throws and sends the call to the rollback.
                        consultaSql = "INSERT INTO gstpr_prod_subc_incr_aplicados (id_incremento, id_articulo, cantidad, fecha_crear, empleado_crear) VALUES (" & Long.Parse(i.ToString.Split("#")(0), CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture) & ", " & id_lin_albaran & ", 
                            " & Decimal.Parse(i.ToString.Split("#")(1).ToString.Replace(",", "."), CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture) & ", Now(), " & _auth_id & ")"
                        m_Conexion.manipuladorDatos(consultaSql)
                    Next

                End If

            End If

            ' The audit id_registro is "id_articulo_id_albaran".
            tabla = "gstpr_prod_subc_albaranes"
            consultaSql = "INSERT INTO gstpr_procesos_guardados (usuario, fecha, tabla, accion, id_registro) VALUES
                (" & _auth_id & ", Now(), '" & tabla & "', '" & accion & "', '" & id_articulo & "_" & id_albaran & "')"
            m_Conexion.manipuladorDatos(consultaSql)

            m_Conexion.mytrans.Commit()

        Catch ex As Exception
            m_Conexion.mytrans.Rollback()
            MsgBox("Error numero: " & Err.Number & vbCrLf & Err.Description)
            Dim tabla = "gstpr_prod_subc_albaranes"
            Dim consultaSql = "INSERT INTO gstpr_errores (usuario, fecha, tabla, accion, id_registro, error_num, error_descr) VALUES
                (" & _auth_id & ", Now(), '" & tabla & "', '" & accion & "', '" & id_articulo & "_" & id_albaran & "', '" & Err.Number & "', '" & Escapar(Err.Description) & "')"
            m_Conexion.manipuladorDatos(consultaSql)
            ' When this call created the header, the id is reset to -1 so that the caller does not
            ' keep the id of a header made inside the failed transaction. A header that already
            ' existed keeps its id.
            If cabecera_nueva Then id_albaran = -1
        End Try

        m_Conexion.cerrarConexion()

        accion = Nothing
        albaran = Nothing
        id_subcontratista = Nothing
        fecha = Nothing
        id_not = Nothing
        id_articulo = Nothing
        f_inicio = Nothing
        f_fin = Nothing
        h_inicio = Nothing
        h_fin = Nothing
        cargo_cliente = Nothing
        observaciones = Nothing
        cargo_cliente = Nothing
        cota = Nothing
        alto = Nothing
        largo = Nothing
        ancho = Nothing
        cerrado = Nothing
        identificador = Nothing
        cantidad = Nothing

        Return id_albaran

    End Function

    ''' <summary>
    ''' Edits or soft-deletes an albaran header in one transaction, logs the action, and returns
    ''' id_albaran unchanged.
    ''' </summary>
    Public Function GetAccionesAlbaran(ByVal accion As String, ByVal id_albaran As Integer, ByVal albaran As String, ByVal id_subcontratista As String, ByVal id_posicion As Integer, ByVal fecha As String, factura As String) As Integer

        Dim albaran_txt As String = ""
        Dim id_subcontratista_txt As String = ""
        Dim id_posicion_txt As String = ""
        Dim fecha_txt As String = ""
        Dim factura_txt As String = ""


        ' Each field has a sentinel meaning "leave unchanged": "#" for text and -1 for
        ' id_posicion. Every fragment ends in a comma and the fixed fecha_modificar assignment
        ' always follows, so the SET list never ends with a comma. With only factura "F1" given,
        ' it reads factura = 'F1', fecha_modificar = Now(), and so on.
        If albaran <> "#" Then
            albaran_txt = " albaran = '" & Escapar(albaran) & "',"
        End If

        If id_subcontratista <> "#" Then
            id_subcontratista_txt = " id_subcontratista = '" & Escapar(id_subcontratista) & "',"
        End If

        If id_posicion <> -1 Then
            id_posicion_txt = " id_posicion = " & id_posicion & ","
        End If

        If fecha <> "#" Then
            fecha_txt = " fecha = '" & Escapar(fecha) & "',"
        End If

        If factura <> "#" Then
            factura_txt = " factura = '" & Escapar(factura) & "',"
        End If

        Dim m_Conexion As New Conexion
        If Not m_Conexion.isOpen() Then
            m_Conexion.abrirConexion()
        End If

        Try
            m_Conexion.mytrans = m_Conexion.conexion.BeginTransaction

            Dim consultaSql As String
            Dim tabla As String

            If accion = "UPDATE" Then
                consultaSql = "UPDATE gstpr_prod_subc_albaranes SET " & albaran_txt & id_subcontratista_txt & id_posicion_txt & fecha_txt & factura_txt & " fecha_modificar = Now(), empleado_modificar = " & _auth_id & " WHERE id_albaran = " & id_albaran
                m_Conexion.manipuladorDatos(consultaSql)

            ElseIf accion = "DELETE" Then
                ' DELETE soft-deletes the header only. Its lines in gstpr_prod_subc_mant are not
                ' touched, but GetVerLineaAlbaran and GetFiltroLineaAlbaran drop them because they
                ' require a live header.
                consultaSql = "UPDATE gstpr_prod_subc_albaranes SET fecha_eliminar = Now(), empleado_eliminar = " & _auth_id & " WHERE id_albaran = " & id_albaran
                m_Conexion.manipuladorDatos(consultaSql)
            End If

            tabla = "gstpr_prod_subc_albaranes"
            consultaSql = "INSERT INTO gstpr_procesos_guardados (usuario, fecha, tabla, accion, id_registro) VALUES
                (" & _auth_id & ", Now(), '" & tabla & "', '" & accion & "', " & id_albaran & ")"
            m_Conexion.manipuladorDatos(consultaSql)

            m_Conexion.mytrans.Commit()

        Catch ex As Exception
            m_Conexion.mytrans.Rollback()
            MsgBox("Error numero: " & Err.Number & vbCrLf & Err.Description)
            Dim tabla = "gstpr_prod_subc_albaranes"
            Dim consultaSql = "INSERT INTO gstpr_errores (usuario, fecha, tabla, accion, id_registro, error_num, error_descr) VALUES
                (" & _auth_id & ", Now(), '" & tabla & "', '" & accion & "', " & id_albaran & ", '" & Err.Number & "', '" & Escapar(Err.Description) & "')"
            m_Conexion.manipuladorDatos(consultaSql)
        End Try

        m_Conexion.cerrarConexion()

        accion = Nothing
        factura = Nothing
        albaran = Nothing
        id_subcontratista = Nothing
        id_posicion = Nothing
        fecha = Nothing

        albaran_txt = Nothing
        id_subcontratista_txt = Nothing
        id_posicion_txt = Nothing
        fecha_txt = Nothing
        factura_txt = Nothing

        Return id_albaran
    End Function

    ''' <summary>
    ''' Edits or soft-deletes one line and its applied increments in one transaction. UPDATE never
    ''' changes the row in place: it soft-deletes the old line and its increments and inserts a new
    ''' line, so the line id changes and callers must keep the returned id.
    ''' </summary>
    Public Function GetAccionesLineaAlbaran(ByVal accion As String, ByVal id_articulo_albaran As Integer, ByVal id_not As Integer, ByVal id_albaran As Integer, ByVal id_articulo As Integer,
                      ByVal f_inicio As String, ByVal f_fin As String, ByVal h_inicio As String, ByVal h_fin As String, cargo_cliente As Integer, observaciones As String, cota As Decimal, alto As Decimal, largo As Decimal, ancho As Decimal, cerrado As String, identificador As Integer, cantidad As Decimal, incrementos As ArrayList) As Integer

        Dim m_Conexion As New Conexion
        If Not m_Conexion.isOpen() Then
            m_Conexion.abrirConexion()
        End If

        Try
            m_Conexion.mytrans = m_Conexion.conexion.BeginTransaction

            Dim consultaSql As String
            Dim tabla As String

            If accion = "UPDATE" Then
                ' Increments are matched on id_articulo = line id, the link set when they were
                ' inserted.
                consultaSql = "UPDATE gstpr_prod_subc_mant SET fecha_eliminar = Now(), empleado_eliminar = " & _auth_id & " WHERE id_articulo_albaran = " & id_articulo_albaran
                m_Conexion.manipuladorDatos(consultaSql)
                consultaSql = "UPDATE gstpr_prod_subc_incr_aplicados SET fecha_eliminar = Now(), empleado_eliminar = " & _auth_id & " WHERE id_articulo = " & id_articulo_albaran
                m_Conexion.manipuladorDatos(consultaSql)

                ' cerrado arrives as a string and is compared numerically, so "0" leaves f_fin
                ' NULL; observaciones "x" and identificador -1 also become NULL, while id_not is
                ' written as given.
                consultaSql = "INSERT INTO gstpr_prod_subc_mant (id_not, id_albaran, id_articulo, f_inicio, f_fin, h_inicio, h_fin, cargo_cliente, observaciones, cota, alto, largo, ancho, cerrado, identificador, 
                        cantidad, fecha_crear, empleado_crear) VALUES (" & id_not & ", " & id_albaran & ", " & id_articulo & ", '" & Escapar(f_inicio) & "'," & IIf(cerrado = 0, "Null", "'" & Escapar(f_fin) & "'") & ", '" & Escapar(h_inicio) & "', '" & Escapar(h_fin) & "', 
                        " & cargo_cliente & "," & IIf(observaciones = "x", "Null", "'" & Escapar(observaciones) & "'") & ", " & cota.ToString.Replace(",", ".") & ", " & alto.ToString.Replace(",", ".") & ", " & largo.ToString.Replace(",", ".") & ", 
                        " & ancho.ToString.Replace(",", ".") & ", " & cerrado & ", " & IIf(identificador = -1, "Null", identificador) & ", " & cantidad.ToString.Replace(",", ".") & ", Now(), " & _auth_id & ")"
                m_Conexion.manipuladorDatos(consultaSql)

                ' From here the id refers to the new line, and the incoming increments are
                ' re-created against it in the same "id#quantity" format.
                id_articulo_albaran = m_Conexion.ultimo_id("gstpr_prod_subc_mant")

                If incrementos.Count > 0 Then
                    For Each i In incrementos
                        consultaSql = "INSERT INTO gstpr_prod_subc_incr_aplicados (id_incremento, id_articulo, cantidad, fecha_crear, empleado_crear) VALUES (" & Long.Parse(i.ToString.Split("#")(0), CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture) & ", " & id_articulo_albaran & ", 
                            " & Decimal.Parse(i.ToString.Split("#")(1).ToString.Replace(",", "."), CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture) & ", Now(), " & _auth_id & ")"
                        m_Conexion.manipuladorDatos(consultaSql)
                    Next
                End If

            ElseIf accion = "DELETE" Then
                ' DELETE returns the id passed in.
                consultaSql = "UPDATE gstpr_prod_subc_mant SET fecha_eliminar = Now(), empleado_eliminar = " & _auth_id & " WHERE id_articulo_albaran = " & id_articulo_albaran
                m_Conexion.manipuladorDatos(consultaSql)
                consultaSql = "UPDATE gstpr_prod_subc_incr_aplicados SET fecha_eliminar = Now(), empleado_eliminar = " & _auth_id & " WHERE id_articulo = " & id_articulo_albaran
                m_Conexion.manipuladorDatos(consultaSql)

            End If

            ' The audit row stores the header id, not the line id.
            tabla = "gstpr_prod_subc_mant"
            consultaSql = "INSERT INTO gstpr_procesos_guardados (usuario, fecha, tabla, accion, id_registro) VALUES
                (" & _auth_id & ", Now(), '" & tabla & "', '" & accion & "', " & id_albaran & ")"
            m_Conexion.manipuladorDatos(consultaSql)

            m_Conexion.mytrans.Commit()

        Catch ex As Exception
            m_Conexion.mytrans.Rollback()
            MsgBox("Error numero: " & Err.Number & vbCrLf & Err.Description)
            Dim tabla = "gstpr_prod_subc_albaranes"
            Dim consultaSql = "INSERT INTO gstpr_errores (usuario, fecha, tabla, accion, id_registro, error_num, error_descr) VALUES
                (" & _auth_id & ", Now(), '" & tabla & "', '" & accion & "', " & id_albaran & ", '" & Err.Number & "', '" & Escapar(Err.Description) & "')"
            m_Conexion.manipuladorDatos(consultaSql)
        End Try

        m_Conexion.cerrarConexion()

        accion = Nothing
        id_albaran = Nothing
        id_not = Nothing
        id_albaran = Nothing
        id_articulo = Nothing
        f_inicio = Nothing
        f_fin = Nothing
        h_inicio = Nothing
        h_fin = Nothing
        cargo_cliente = Nothing
        observaciones = Nothing
        cota = Nothing
        alto = Nothing
        largo = Nothing
        ancho = Nothing
        cerrado = Nothing
        identificador = Nothing
        cantidad = Nothing
        incrementos = Nothing

        Return id_articulo_albaran
    End Function

    ''' <summary>
    ''' Links an identifier text to an article in gstpr_mnto_posicion_gastos and returns the new
    ''' key. Only INSERT writes data, so any other accion returns 0 (the Integer default) yet still
    ''' writes an audit row.
    ''' </summary>
    Public Function GetVincularIdentificador(accion As String, id_articulo As Integer, identificador As String) As Integer

        Dim id_posicion_gastos As Integer
        Dim m_Conexion As New Conexion
        If Not m_Conexion.isOpen() Then
            m_Conexion.abrirConexion()
        End If

        Try
            m_Conexion.mytrans = m_Conexion.conexion.BeginTransaction

            Dim consultaSql As String
            Dim tabla As String

            If accion = "INSERT" Then
                consultaSql = "INSERT INTO gstpr_mnto_posicion_gastos (identificador, id_articulo, fecha_crear, empleado_crear) VALUES ('" & Escapar(identificador) & "', " & id_articulo & ", Now(), " & _auth_id & ")"
                m_Conexion.manipuladorDatos(consultaSql)
                id_posicion_gastos = m_Conexion.ultimo_id("gstpr_mnto_posicion_gastos")
            ElseIf accion = "UPDATE" Then

            ElseIf accion = "DELETE" Then

            End If

            tabla = "gstpr_mnto_posicion_gastos"
            consultaSql = "INSERT INTO gstpr_procesos_guardados (usuario, fecha, tabla, accion, id_registro) VALUES
                (" & _auth_id & ", Now(), '" & tabla & "', '" & accion & "', '" & id_posicion_gastos & "_" & Escapar(identificador) & "')"
            m_Conexion.manipuladorDatos(consultaSql)

            m_Conexion.mytrans.Commit()

        Catch ex As Exception
            m_Conexion.mytrans.Rollback()
            MsgBox("Error numero: " & Err.Number & vbCrLf & Err.Description)
            Dim tabla = "gstpr_mnto_posicion_gastos"
            Dim consultaSql = "INSERT INTO gstpr_errores (usuario, fecha, tabla, accion, id_registro, error_num, error_descr) VALUES
                (" & _auth_id & ", Now(), '" & tabla & "', '" & accion & "', '" & id_posicion_gastos & "_" & Escapar(identificador) & "', '" & Err.Number & "', '" & Escapar(Err.Description) & "')"
            m_Conexion.manipuladorDatos(consultaSql)
        End Try

        m_Conexion.cerrarConexion()

        accion = Nothing
        id_articulo = Nothing
        identificador = Nothing

        Return id_posicion_gastos

    End Function

    ''' <summary>
    ''' For accion = "UPDATE", sets cerrado and the end date and time on one line; other values only
    ''' log. The line id arrives as text, is quoted in the WHERE clause and is converted to Integer
    ''' on return, so non-numeric text throws at the Return.
    ''' </summary>
    Public Function GetCerrarAndamio(accion As String, cerrado As Integer, id_articulo_albaran As String, f_fin As String, h_fin As String) As Integer

        Dim m_Conexion As New Conexion
        If Not m_Conexion.isOpen() Then
            m_Conexion.abrirConexion()
        End If

        Try
            m_Conexion.mytrans = m_Conexion.conexion.BeginTransaction

            Dim consultaSql As String
            Dim tabla As String

            If accion = "INSERT" Then

            ElseIf accion = "UPDATE" Then
                consultaSql = "UPDATE gstpr_prod_subc_mant SET cerrado = " & cerrado & ", f_fin = '" & Escapar(f_fin) & "', h_fin = '" & Escapar(h_fin) & "', fecha_modificar = Now(), empleado_modificar = " & _auth_id & " WHERE 
id_articulo_albaran = '" & Escapar(id_articulo_albaran) & "'"
                m_Conexion.manipuladorDatos(consultaSql)

            ElseIf accion = "DELETE" Then

            End If

            tabla = "gstpr_prod_subc_mant"
            consultaSql = "INSERT INTO gstpr_procesos_guardados (usuario, fecha, tabla, accion, id_registro) VALUES
                (" & _auth_id & ", Now(), '" & tabla & "', '" & accion & "', '" & Escapar(id_articulo_albaran) & "_cerrado')"
            m_Conexion.manipuladorDatos(consultaSql)

            m_Conexion.mytrans.Commit()

        Catch ex As Exception
            m_Conexion.mytrans.Rollback()
            MsgBox("Error numero: " & Err.Number & vbCrLf & Err.Description)
            Dim tabla = "gstpr_mnto_posicion_gastos"
            Dim consultaSql = "INSERT INTO gstpr_errores (usuario, fecha, tabla, accion, id_registro, error_num, error_descr) VALUES
                (" & _auth_id & ", Now(), '" & tabla & "', '" & accion & "', '" & Escapar(id_articulo_albaran) & "_cerrado', '" & Err.Number & "', '" & Escapar(Err.Description) & "')"
            m_Conexion.manipuladorDatos(consultaSql)
        End Try

        m_Conexion.cerrarConexion()

        accion = Nothing
        cerrado = Nothing

        Return id_articulo_albaran

    End Function


    ''' <summary>
    ''' Returns one row per live applied increment of a line, each carrying the line columns, the
    ''' header's supplier, posicion, pedido, factura and fecha, and the increment's id, quantity and
    ''' tipo. The alias cantidad_incremento keeps the increment quantity apart from the line's own
    ''' cantidad. A line with no increments gives a single row with NULL increment columns. A line
    ''' whose header is soft-deleted returns nothing.
    ''' </summary>
    Public Function GetVerLineaAlbaran(id_articulo_albaran As Integer) As DataTable

        Dim m_Conexion As New Conexion
        If Not m_Conexion.isOpen() Then
            m_Conexion.abrirConexion()
        End If
        Dim consultaSql = "SELECT l.*, a.id_subcontratista, a.id_posicion, a.id_pedido, a.factura, a.fecha, i.id_incremento, i.cantidad as cantidad_incremento, ic.tipo FROM gstpr_prod_subc_mant AS l 
LEFT JOIN gstpr_prod_subc_albaranes as a on a.id_albaran= l.id_albaran 
LEFT JOIN gstpr_prod_subc_incr_aplicados as i on i.id_articulo= l.id_articulo_albaran
LEFT JOIN gstpr_prod_subc_incrementos as ic on ic.id_incr= i.id_incremento
WHERE a.fecha_eliminar IS NULL AND l.fecha_eliminar IS NULL AND i.fecha_eliminar IS NULL AND l.id_articulo_albaran = " & id_articulo_albaran & " GROUP BY i.id_incremento"
        Dim comando = New MySqlDataAdapter(consultaSql, m_Conexion.conexion)
        VerlineaAlbaran.Clear()
        Try
            comando.Fill(VerlineaAlbaran)
        Finally
            m_Conexion.cerrarConexion()
        End Try
        Return VerlineaAlbaran
    End Function

    ''' <summary>
    ''' Builds the summary report of this asunto's lines. Each flag adds one WHERE fragment when set
    ''' to a handled code, and agrupaciones picks the GROUP BY column. A flag outside its handled
    ''' codes leaves its fragment Nothing, which the &amp; operator treats as empty text, so that
    ''' filter is simply off.
    ''' </summary>
    Public Function GetFiltroLineaAlbaran(fijar_posicion As Integer, fijar_subcontratista As Integer,
                                          fijar_pedido As Integer, fijar_factura As Integer, fijar_albaran As Integer, fijar_not As Integer, fijar_articulo As Integer, fijar_periodo As Integer, fijar_cargo_cliente As Integer,
                                          fijar_abierto_cerrado As Integer, fijar_facturado_nofact As Integer, agrupaciones As Integer, id_posicion As Integer, id_subcontratista As String, id_pedido As String, factura As String,
                                          id_albaran As Integer, cargo_ot As Integer, id_not As Integer, id_articulo_albaran As Integer, inicio As String, fin As String) As DataTable

        Dim m_Conexion As New Conexion
        If Not m_Conexion.isOpen() Then
            m_Conexion.abrirConexion()
        End If
        '-------------------------------- filtros --------------------------------------------------------------------------------------------------------------------------------------------
        Dim txt_fil_posicion As String
        If fijar_posicion = 0 Then
            txt_fil_posicion = ""
        ElseIf fijar_posicion = 1 Then
            txt_fil_posicion = " AND a.id_posicion = " & id_posicion
        End If

        Dim txt_fil_subcont As String
        If fijar_subcontratista = 0 Then
            txt_fil_subcont = ""
        ElseIf fijar_subcontratista = 1 Then
            txt_fil_subcont = " AND a.id_subcontratista = '" & Escapar(id_subcontratista) & "'"
        End If

        Dim txt_fil_pedido As String
        If fijar_pedido = 0 Then
            txt_fil_pedido = ""
        ElseIf fijar_pedido = 1 Then
            txt_fil_pedido = " AND a.id_pedido = '" & Escapar(id_pedido) & "'"
        End If

        Dim txt_fil_factura As String

        Dim txt_fil_albaran As String
        If fijar_albaran = 0 Then
            txt_fil_albaran = ""
        ElseIf fijar_albaran = 1 Then
            txt_fil_albaran = " AND a.id_albaran = " & id_albaran
        End If

        Dim txt_fil_cargo_ot As String
        ' cargo_ot takes precedence over fijar_not. A value of 1 keeps only lines without a not; 0
        ' keeps lines with a not (any not when fijar_not = 0, only id_not when it is 1); other
        ' values apply neither filter.
        If cargo_ot = 1 Then
            txt_fil_cargo_ot = " AND l.id_not IS NULL "
        ElseIf cargo_ot = 0 Then
            If fijar_not = 0 Then
                txt_fil_cargo_ot = " AND l.id_not IS NOT NULL "
            ElseIf fijar_not = 1 Then
                txt_fil_cargo_ot = " AND l.id_not = " & id_not
            End If
        End If

        Dim txt_fil_art_albaran As String
        If fijar_articulo = 0 Then
            txt_fil_art_albaran = ""
        ElseIf fijar_articulo = 1 Then
            ' Compares l.id_articulo, the alias article, with the parameter named
            ' id_articulo_albaran.
            txt_fil_art_albaran = " AND l.id_articulo = " & id_articulo_albaran
        End If

        Dim txt_fil_periodo As String
        If fijar_periodo = 0 Then
            txt_fil_periodo = ""
        ElseIf fijar_periodo = 1 Then
            ' The period filter tests the header date a.fecha rather than the line dates, with
            ' both bounds inclusive.
            txt_fil_periodo = " AND a.fecha >= '" & Escapar(inicio) & "' AND a.fecha <= '" & Escapar(fin) & "'"
        End If

        Dim txt_fil_cargo_cliente As String
        If fijar_cargo_cliente = 0 Then
            txt_fil_cargo_cliente = ""
        ElseIf fijar_cargo_cliente = 1 Then
            ' Code 1 selects cargo_cliente = 0 and code 2 selects 1; for cerrado below, code 1
            ' keeps closed lines and code 2 keeps open ones.
            txt_fil_cargo_cliente = " AND l.cargo_cliente = 0 "
        ElseIf fijar_cargo_cliente = 2 Then
            txt_fil_cargo_cliente = " AND l.cargo_cliente = 1 "
        End If

        Dim txt_fil_abierto_cerrado As String
        If fijar_abierto_cerrado = 0 Then
            txt_fil_abierto_cerrado = ""
        ElseIf fijar_abierto_cerrado = 1 Then
            txt_fil_abierto_cerrado = " AND l.cerrado = 1 "
        ElseIf fijar_abierto_cerrado = 2 Then
            txt_fil_abierto_cerrado = " AND l.cerrado = 0 "
        End If

        ' fijar_facturado_nofact overrides fijar_factura. A value of 1 keeps invoiced headers and
        ' 2 keeps uninvoiced ones; only 0 lets fijar_factura = 1 match a single invoice number.
        If fijar_facturado_nofact = 0 Then
            If fijar_factura = 0 Then
                txt_fil_factura = ""
            ElseIf fijar_factura = 1 Then
                txt_fil_factura = " AND a.factura = '" & Escapar(factura) & "'"
            End If
        ElseIf fijar_facturado_nofact = 1 Then
            txt_fil_factura = " AND a.factura IS NOT NULL"
        ElseIf fijar_facturado_nofact = 2 Then
            txt_fil_factura = " AND a.factura IS NULL"
        End If

        'agrupaciones
        Dim txt_agrupaciones As String
        ' agrupaciones must be 0 to 6, because any other value leaves GROUP BY without a column.
        ' With 0 each line is its own group; with 1 to 6, the columns outside the sums come from
        ' one row of each group.
        If agrupaciones = 0 Then
            txt_agrupaciones = " z.id_articulo_albaran"
        ElseIf agrupaciones = 1 Then
            txt_agrupaciones = " z.id_posicion"
        ElseIf agrupaciones = 2 Then
            txt_agrupaciones = " z.id_subcontratista"
        ElseIf agrupaciones = 3 Then
            txt_agrupaciones = " z.pedido"
        ElseIf agrupaciones = 4 Then
            txt_agrupaciones = " z.factura"
        ElseIf agrupaciones = 5 Then
            txt_agrupaciones = " z.id_albaran"
        ElseIf agrupaciones = 6 Then
            txt_agrupaciones = " z.articulo"

        End If

        ' The inner query yields one row per line per applied increment. n_incr, the count of live
        ' increments with a minimum of 1, divides the line's cantidad and cantidad_ad so that the
        ' repeated copies add up to one. For example, cantidad 10 at precio 3 with two increments
        ' gives sum(10/2) = 10 and total sum(10×3/2) = 30, while each increment row adds
        ' cantidad_incr × precio_incr undivided.
        Dim consultaSql As String = "SELECT 
z.id_articulo_albaran,
z.id_not,
z.not_nueva,
z.id_albaran,
z.albaran,
z.id_articulo,
z.articulo,
z.id_subcontratista, 
z.RazonSocial,
z.id_posicion,
z.pedido,
z.factura,
z.posicion,
z.fecha,
z.f_inicio,
z.f_fin,
z.h_inicio,
z.h_fin,
z.cargo_cliente,
z.observaciones,
z.cota,
z.alto,
z.largo,
z.ancho,
z.cerrado,
ROUND(sum(z.cantidad/z.n_incr), 2) as cantidad,
z.precio,
ROUND(sum(z.cantidad_ad/z.n_incr), 2) as cantidad_ad,
z.precio_ad,
ROUND(sum(z.cantidad_incr), 2) as cantidad_incr, 
z.precio_incr, 
ROUND(sum(z.cantidad*z.precio/z.n_incr), 2) as total,
ROUND(sum(z.cantidad_ad*z.precio_ad/z.n_incr), 2) as total_ad,
ROUND(sum(z.cantidad_incr*z.precio_incr), 2) as total_incr 
FROM 
(SELECT
l.id_articulo_albaran,
l.id_not,
n.not_nueva,
l.id_albaran,
a.albaran,
l.id_articulo,
aa.alias_articulo as articulo,
a.id_subcontratista, 
p.RazonSocial,
a.id_posicion,
a.id_pedido as pedido,
a.factura,
po.nombre as posicion,
a.fecha,
l.f_inicio,
IF(ISNULL(l.f_fin), Now(), l.f_fin) as f_fin,
l.h_inicio,
l.h_fin,
IF(l.cargo_cliente=0, 'NO', 'SI') as cargo_cliente,
l.observaciones,
l.cota,
l.alto,
l.largo,
l.ancho,
IF(l.cerrado=0, 'NO', 'SI') as cerrado,
ROUND(If(l.cantidad=0, l.alto*l.largo*l.ancho, l.cantidad), 2) as cantidad,
aa.precio,
ROUND(If(ISNULL(aa.precio_adicional), 0, DATEDIFF(ADDDATE(IF(ISNULL(l.f_fin), Now(), l.f_fin), 1), l.f_inicio)*If(l.cantidad=0, l.alto*l.largo*l.ancho, l.cantidad)), 2) as cantidad_ad,
aa.precio_adicional as precio_ad,
ROUND(i.cantidad, 2) as cantidad_incr, 
i1.valor as precio_incr, 
GREATEST((SELECT COUNT(*) FROM gstpr_prod_subc_incr_aplicados AS ic WHERE ic.id_articulo = l.id_articulo_albaran AND ic.fecha_eliminar IS NULL), 1) as n_incr 
FROM gstpr_prod_subc_mant AS l 
LEFT JOIN gstpr_prod_subc_albaranes as a on a.id_albaran= l.id_albaran AND a.fecha_eliminar IS NULL 
LEFT JOIN gstpr_prod_subc_incr_aplicados as i on i.id_articulo= l.id_articulo_albaran
LEFT JOIN gstpr_prod_subc_incrementos as i1 on i1.id_incr= i.id_incremento
LEFT JOIN gstpr_prod_subc_alias_art as aa on aa.id_articulo= l.id_articulo
LEFT JOIN gstpr_prod_not as n on n.id_not= l.id_not
LEFT JOIN murano.murano_Proveedores as p on p.CodigoProveedor = SUBSTRING_INDEX (a.id_subcontratista, '_', -1) AND p.CodigoEmpresa=1001
LEFT JOIN murano.murano_agrupaciones as po on po.id_agrupacion= a.id_posicion
WHERE a.id_asunto = " & asunto & " AND l.fecha_eliminar IS NULL AND i.fecha_eliminar IS NULL " & txt_fil_posicion & txt_fil_subcont & txt_fil_pedido &
                                "" & txt_fil_albaran & txt_fil_cargo_ot & txt_fil_art_albaran & txt_fil_periodo & txt_fil_cargo_cliente & txt_fil_abierto_cerrado & txt_fil_factura & ") AS z GROUP BY " & txt_agrupaciones

        ' In the inner query, a stored cantidad of 0 is replaced by alto × largo × ancho (2 × 3 ×
        ' 0.5 = 3). cantidad_ad is 0 when the alias has no precio_adicional; otherwise it is the
        ' inclusive number of days from f_inicio to f_fin (or to now for an open line) times that
        ' quantity, so day 1 to day 10 counts 10 days. The supplier join uses the part of
        ' id_subcontratista after its last underscore.
        Dim comando = New MySqlDataAdapter(consultaSql, m_Conexion.conexion)
        VerlineaAlbaran.Clear()
        Try
            comando.Fill(VerlineaAlbaran)
        Finally
            m_Conexion.cerrarConexion()
        End Try
        Return VerlineaAlbaran
    End Function

    ''' <summary>
    ''' Escapes text for use inside a single-quoted SQL literal through MySqlHelper.EscapeString;
    ''' Nothing becomes an empty string, so an absent value is written as '' rather than NULL. Every
    ''' caller shown places the result between quotes.
    ''' </summary>
    Private Shared Function Escapar(valor As String) As String
        If valor Is Nothing Then
            Return ""
        End If
        Return MySqlHelper.EscapeString(valor)
    End Function

End Class
