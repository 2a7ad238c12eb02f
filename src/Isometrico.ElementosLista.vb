' Event handlers for the material-list part of the isometric form. They create client material
' records, add elements to a material list, and refresh the grid that shows each element with its
' state dates. The handlers share the form-level `cnx` object: each opens it only when `isOpen` is
' False and closes it when the action ends. Each insert records `_auth_id` as the user. Adding an
' element writes three related rows in order and then reloads the grid through
' `rellenar_tabla_lista_materiales`.
Imports MySqlConnector
Partial Public Class Isometrico
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Creates a client material from the entry fields, reloads both material combos and selects
    ''' the new record in ComboBox46.
    ''' </summary>
    Private Sub Button44_Click(sender As Object, e As EventArgs) Handles Button44.Click
        'botonañadir a lista de materiales
        'comprobar campos

        Dim material As String = IIf(ComboBox46.Text = "", "x", ComboBox46.Text)
        If material = "x" Then
            MsgBox("Falta codigo de cliente")
            Exit Sub
        End If
        Dim material_descripcion As String = IIf(TextBox50.Text = "", "x", TextBox50.Text)
        If material_descripcion = "x" Then
            MsgBox("Falta descripción de material")
            Exit Sub
        End If
        ' A lookup with no selection is marked -1, and the INSERT later turns -1 into Null.
        Dim id_diametro As Long = IIf(IsNothing(ComboBox48.SelectedValue), -1, ComboBox48.SelectedValue)
        Dim id_schedule As Long = IIf(IsNothing(ComboBox51.SelectedValue), -1, ComboBox51.SelectedValue)
        Dim id_rating As Long = IIf(IsNothing(ComboBox66.SelectedValue), -1, ComboBox66.SelectedValue)
        Dim id_tipo_material As Long = IIf(IsNothing(ComboBox67.SelectedValue), -1, ComboBox67.SelectedValue)
        Dim id_unidad_medida As Long = IIf(IsNothing(ComboBox60.SelectedValue), -1, ComboBox60.SelectedValue)
        ' This test uses the text instead of SelectedValue, so typed text that matches no item
        ' gives a Nothing value, which converts to 0 rather than -1.
        Dim tipo_union As Long = IIf(ComboBox53.Text = "", -1, ComboBox53.SelectedValue)
        Dim tipo_pieza As Long = IIf(IsNothing(ComboBox52.SelectedValue), -1, ComboBox52.SelectedValue)
        ' The standard goes into the SQL unquoted, so a comma decimal becomes a numeric literal,
        ' e.g. "1,5" gives 1.5; an empty box gives the literal Null.
        Dim estandar As String = IIf(TextBox7.Text = "", "Null", TextBox7.Text.Replace(",", "."))
        Dim tipo_material As String = IIf(ComboBox48.Text = "", "Null", ComboBox48.Text)
        Dim radio As RadioButton
        ' The caption of the first checked radio button in GroupBox39 is stored as text.
        radio = GroupBox39.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)
        Dim diametro As String = radio.Text
        ' Diameter and rating are not part of this check. After Yes, every id left at -1, an empty
        ' unit and an empty standard are written as Null.
        If id_schedule = -1 Or id_tipo_material = -1 Or id_unidad_medida = -1 Or tipo_union = -1 Or tipo_pieza = -1 Then
            If MsgBox("Faltan datos por rellenar (diametro, schedule, rating ...), desea continuar", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        Try
            ' The handler is detached while the insert runs and reattached before the combos are
            ' reloaded, so the reload and the selection of the new id still raise it.
            RemoveHandler ComboBox46.SelectedIndexChanged, AddressOf ComboBox46_SelectedIndexChanged
            If cnx.isOpen = False Then
                cnx.abrirConexion()
            End If
            ' Text values go through MySqlHelper.EscapeString inside quotes, while ids are inlined
            ' as numbers or Null.
            Dim query As String =
                "INSERT INTO gstpr_prod_list_material_cliente (cod_material_cliente, descripcion, cliente, id_material_solvirel, id_tipo_union, id_diametro, id_schedule, id_rating, id_tipo_material, id_usuario, fecha, id_unidad_medida, tipo_pieza, Estandar) VALUES 
('" & MySqlHelper.EscapeString(material) & "', '" & MySqlHelper.EscapeString(material_descripcion) & "', " & id_cliente & ", " & IIf(id_schedule = -1, "Null", id_schedule) & ", " & IIf(id_rating = -1, "Null", id_rating) & ", " & IIf(id_tipo_material = -1, "Null", id_tipo_material) & ", " & IIf(id_unidad_medida = -1, "Null", id_unidad_medida) & ", " & IIf(tipo_union = -1, "Null", tipo_union) & ", " & IIf(tipo_pieza = -1, "Null", tipo_pieza) & ", " & _auth_id & ", Now(), " & IIf(ComboBox48.Text = "", "Null", "'" & MySqlHelper.EscapeString(tipo_material) & "'") & ", '" & MySqlHelper.EscapeString(diametro) & "', " & estandar & ")"
            cnx.manipuladorDatos(query)
            ' The new id is read back for this table before the connection is closed, so that
            ' ComboBox46 can select the new record.
            Dim id_material As Integer = cnx.ultimo_id("gstpr_prod_list_material_cliente")
            cnx.cerrarConexion()
            AddHandler ComboBox46.SelectedIndexChanged, AddressOf ComboBox46_SelectedIndexChanged
            cargar_materiales_lista(ComboBox45, tabla53)
            cargar_materiales_lista_sin_descripcion(ComboBox46, tabla52)
            ComboBox46.SelectedValue = id_material
            MsgBox("Se ha creado un nuevo material")
        Catch ex As Exception
            ' Err.Number and Err.Description here describe the caught exception.
            MsgBox("Error numero: " & Err.Number & ", " & Err.Description)
        End Try
        ' Runs on both the success path and the error path.
        cnx.cerrarConexion()

    End Sub

    ''' <summary>
    ''' Adds an element to the selected list. It inserts the element, its first state row and its
    ''' cutting (despiece) row, then refreshes the grid.
    ''' </summary>
    Private Sub Button42_Click(sender As Object, e As EventArgs) Handles Button42.Click
        'boton añadir elemento a la lista
        Dim lista As Integer = ComboBox44.SelectedValue
        Dim colada As Integer = ComboBox50.SelectedValue
        ' The control's text is converted to Double implicitly, using the current culture.
        Dim cantidad As Double = NumericUpDown7.Text
        Dim fecha_limite As Date = DateTimePicker12.Value
        Dim id_material As Integer = ComboBox45.SelectedValue

        'comprobar campos

        If fecha_limite.Date < Today Then
            MsgBox("La fecha limite tiene que ser mayor o igual que la fecha de solicitud")
            Exit Sub
        End If
        If ComboBox44.Text = "" Then
            MsgBox("Falta seleccionar lista de materiales")
            Exit Sub
        End If
        If ComboBox45.Text = "" Then
            MsgBox("Falta introducir material")
            Exit Sub
        End If
        If NumericUpDown7.Text = "" Or NumericUpDown7.Text = 0 Then
            MsgBox("Falta introducir cantidad")
            Exit Sub
        End If
        If DateTimePicker12.Text = "" Then
            MsgBox("seleccione una fecha")
            Exit Sub
        End If
        If ComboBox50.Text = "" Then
            MsgBox("Falta introducir colada")
            Exit Sub
        End If
        If cnx.isOpen = False Then
            cnx.abrirConexion()
        End If
        ' The quantity goes in with a dot decimal, and the date goes in as ToShortDateString
        ' parsed by '%d/%m/%Y'. This parses correctly only when the short date pattern is
        ' day/month/year.
        Dim query As String = "INSERT INTO gstpr_prod_list_elementosdelalista (id_lista, id_material, cantidad, fecha_limite, colada, usuario, fecha_creacion)
        VALUES (" & lista & ", " & id_material & ", " & cantidad.ToString.Replace(",", ".") & ", STR_TO_DATE('" & fecha_limite.ToShortDateString & "', '%d/%m/%Y'), " & colada & ", " & _auth_id & ", Now())"
        cnx.manipuladorDatos(query)
        ' The new element id is the key for the two inserts that follow.
        Dim id_elemento_lista As Integer = cnx.ultimo_id("gstpr_prod_list_elementosdelalista")

        ' State 1 is the state the grid query reports as Solicitado.
        query = "INSERT INTO gstpr_prod_list_estadoselementos (id_elemento, id_estado, fecha, usuario)
        VALUES (" & id_elemento_lista & ", 1, Now(), " & _auth_id & ")"
        cnx.manipuladorDatos(query)

        ' The length is the first space-separated token of Label203 with a dot decimal, e.g. "6,5
        ' m" gives 6.5. The piece counts start at 0, and origen and id_resto start as Null.
        query = "INSERT INTO gstpr_prod_list_despiece (id_elementos_lista, cantidad, largo, pz_resto, pz_enteras, origen, id_resto, usuario, fecha_alta) VALUES
(" & id_elemento_lista & ", " & cantidad.ToString.Replace(",", ".") & ", " & Label203.Text.Split(" ")(0).ToString.Replace(",", ".") & ", 0, 0, Null, Null, " & _auth_id & ", Now())"

        cnx.manipuladorDatos(query)
        cnx.cerrarConexion()
        ' Reloads the grid so the new element and its Solicitado date appear.
        rellenar_tabla_lista_materiales()
        MsgBox("Se ha añadido un nuevo elemento a la lista de material")
    End Sub

    ''' <summary>
    ''' Runs the same field checks as the add button, in the same order, then refreshes the grid.
    ''' </summary>
    Private Sub Button40_Click(sender As Object, e As EventArgs) Handles Button40.Click
        If cnx.isOpen = False Then
            cnx.abrirConexion()
        End If
        Dim lista As Integer = ComboBox44.SelectedValue
        Dim id_material As Integer = ComboBox45.SelectedValue
        Dim colada As Integer = ComboBox50.SelectedValue
        Dim cantidad As Double = NumericUpDown7.Text
        Dim fecha_limite As Date = DateTimePicker12.Value
        Dim id_material_ As Integer = ComboBox45.SelectedValue
        'comprobar campos

        If fecha_limite.Date < Today Then
            MsgBox("La fecha limite tiene que ser mayor o igual que la fecha de solicitud")
            Exit Sub
        End If
        If ComboBox44.Text = "" Then
            MsgBox("Falta seleccionar lista de materiales")
            Exit Sub
        End If
        If ComboBox45.Text = "" Then
            MsgBox("Falta introducir material")
            Exit Sub
        End If
        If NumericUpDown7.Text = "" Or NumericUpDown7.Text = 0 Then
            MsgBox("Falta introducir cantidad")
            Exit Sub
        End If
        If DateTimePicker12.Text = "" Then
            MsgBox("seleccione una fecha")
            Exit Sub
        End If
        If ComboBox50.Text = "" Then
            MsgBox("Falta introducir colada")
            Exit Sub
        End If
        cnx.cerrarConexion()

        rellenar_tabla_lista_materiales()
        MsgBox("Se ha modificado el elemento de la lista de material")
    End Sub

    ''' <summary>
    ''' Loads every element of the list chosen in ComboBox44 into DataGridView9, one row per
    ''' element, with a column of dates for each state.
    ''' </summary>
    Private Sub rellenar_tabla_lista_materiales()
        ' This grid replaces DataGridView13 in the same view.
        DataGridView13.Visible = False
        DataGridView9.Visible = True

        If cnx.isOpen = False Then
            cnx.abrirConexion()
        End If
        ' Each state column collects the dates of that state only; rows of other states give '',
        ' and DISTINCT folds those into one. For example, an element with states 1 and 2 gets its
        ' state-1 date plus one empty entry joined by '_' in Solicitado. An element with no state
        ' rows gets an empty string in every state column.
        Dim consulta_mysql As String = "SELECT 
l.id_elementos_lista,
l.id_material,
CONCAT(mc.cod_material_cliente, ' - ', mc.descripcion) as Material,
l.cantidad,
l.colada,
l.fecha_limite,
GROUP_CONCAT(DISTINCT IF( e.id_estado=1, IFNULL(e.fecha,''),'') SEPARATOR '_') AS Solicitado,
GROUP_CONCAT(DISTINCT IF( e.id_estado=2, IFNULL(e.fecha,''),'') SEPARATOR '_') as Prevision_entrega,
GROUP_CONCAT(DISTINCT IF( e.id_estado=3, IFNULL(e.fecha,''),'') SEPARATOR '_') as reclamado,
GROUP_CONCAT(DISTINCT IF( e.id_estado=4, IFNULL(e.fecha,''),'') SEPARATOR '_') as Recepcionado
FROM gstpr_prod_list_elementosdelalista as l
LEFT JOIN gstpr_prod_list_estadoselementos as e on e.id_elemento=l.id_elementos_lista
LEFT JOIN gstpr_prod_list_material_cliente as mc on mc.id_material=l.id_material
WHERE l.id_lista = @id_lista GROUP BY l.id_elementos_lista"
        Dim conexion_mysql As String = cnx.conectionString
        Dim adaptador_mysql As New MySqlDataAdapter
        Dim bindingSource1 As New BindingSource
        Dim consulta As String = consulta_mysql
        Dim tabla As New DataTable
        Dim commandBuilder As MySqlCommandBuilder
        adaptador_mysql = New MySqlDataAdapter(consulta, conexion_mysql)
        ' The list id is bound as a parameter, not joined into the SQL text.
        adaptador_mysql.SelectCommand.Parameters.AddWithValue("@id_lista", ComboBox44.SelectedValue)
        commandBuilder = New MySqlCommandBuilder(adaptador_mysql)
        tabla.Reset()
        ' An invariant locale keeps the table's formatting the same whatever the machine's
        ' culture.
        tabla.Locale = System.Globalization.CultureInfo.InvariantCulture
        ' The adapter uses its own connection built from the connection string.
        adaptador_mysql.Fill(tabla)
        bindingSource1.DataSource = tabla

        DataGridView9.DataSource = bindingSource1
        DataGridView9.Columns("id_elementos_lista").Visible = True
        DataGridView9.Columns("id_elementos_lista").ReadOnly = True
        ' The internal material id is hidden, but the element id stays visible.
        DataGridView9.Columns("id_material").Visible = False
        DataGridView9.Columns("Material").Width = 350
        DataGridView9.Columns("cantidad").Width = 120
        DataGridView9.Columns("colada").Width = 120
        DataGridView9.Columns("fecha_limite").Width = 120
        DataGridView9.Columns("Solicitado").Width = 120
        DataGridView9.Columns("Prevision_entrega").Width = 120
        DataGridView9.Columns("reclamado").Width = 120
        DataGridView9.Columns("Recepcionado").Width = 120

        DataGridView9.Columns("Material").ReadOnly = True
        DataGridView9.Columns("cantidad").ReadOnly = True
        DataGridView9.Columns("colada").ReadOnly = True
        DataGridView9.Columns("fecha_limite").ReadOnly = True
        DataGridView9.Columns("Solicitado").ReadOnly = True
        DataGridView9.Columns("Prevision_entrega").ReadOnly = True
        DataGridView9.Columns("reclamado").ReadOnly = True
        DataGridView9.Columns("Recepcionado").ReadOnly = True
        ' Every shown column is read-only and no blank new row is offered, so the grid is display
        ' only.
        DataGridView9.AllowUserToAddRows = False

        cnx.cerrarConexion()
    End Sub
End Class
