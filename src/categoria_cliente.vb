Imports MySqlConnector
Public Class Tipo_mo_solvirel
    ''' <summary>
    ''' Shared connection object; each loader and handler opens it if it is closed and closes it
    ''' when done.
    ''' </summary>
    Dim cnx As New Conexion
    Private lect As MySqlDataReader
    Public _auth_id As String
    Public _permisos As ArrayList
    Public tabla_empleado As DataTable
    Public id_cliente_ As Integer
    Public fecha As String
    Public obra_generica As Integer
    ''' <summary>
    ''' The caller must set id_cliente_ and tabla_empleado before the form loads. ComboBox2 is bound
    ''' directly to tabla_empleado, so rows removed later in Button1_Click also disappear from the
    ''' combo.
    ''' </summary>
    Private Sub categoria_cliente_Load(sender As Object, e As EventArgs) Handles Me.Load
        Call cargar_categorias_cliente(ComboBox1) 'Categorias de las obras de norravex
        Call cargar_tipo_indirecto(ComboBox3)
        ComboBox2.DataSource = tabla_empleado
        ComboBox2.DisplayMember = "nombre"
        ComboBox2.ValueMember = "idnombre"
        ComboBox2.ResetText()
    End Sub
    ''' <summary>
    ''' Fills the combo with the categories belonging to id_cliente_. The id becomes its value and
    ''' the name its displayed text.
    ''' </summary>
    Private Sub cargar_categorias_cliente(sender As ComboBox)
        Dim tabla_comboxbox As New DataTable()

        If (Not cnx.isOpen()) Then cnx.abrirConexion()

        Dim consulta As String = "SELECT id_categoria_cliente, categoria_cliente FROM gstpr_prod_categorias_clientes WHERE id_cliente= " & Me.id_cliente_

        Dim lect As New MySqlDataAdapter(consulta, cnx.conexion)

        tabla_comboxbox.Clear()

        lect.Fill(tabla_comboxbox)

        sender.DataSource = tabla_comboxbox
        sender.DisplayMember = "categoria_cliente"
        sender.ValueMember = "id_categoria_cliente"
        sender.ResetText()

        cnx.cerrarConexion()
    End Sub
    ''' <summary>
    ''' Same pattern as cargar_categorias_cliente, but it loads every labour type without a filter.
    ''' </summary>
    Private Sub cargar_tipo_indirecto(sender As ComboBox)
        Dim tabla_comboxbox As New DataTable()

        If (Not cnx.isOpen()) Then cnx.abrirConexion()

        Dim consulta As String = "SELECT id_tipo_mo_solvirel, tipo_mo_solvirel FROM gstpr_prod_tipo_mano_obra_solvirel"

        Dim lect As New MySqlDataAdapter(consulta, cnx.conexion)

        tabla_comboxbox.Clear()

        lect.Fill(tabla_comboxbox)

        sender.DataSource = tabla_comboxbox
        sender.DisplayMember = "tipo_mo_solvirel"
        sender.ValueMember = "id_tipo_mo_solvirel"
        sender.ResetText()

        cnx.cerrarConexion()
    End Sub
    ''' <summary>
    ''' Saves the chosen category and labour type for the selected employee in obra_generica. It
    ''' inserts a new row or updates the existing ones, optionally records entry, then drops that
    ''' employee from the pending list.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim id_categoria_cliente As Integer = ComboBox1.SelectedValue
        ' With no selection, the literal text Null is concatenated unquoted, so the SQL receives
        ' NULL, e.g. "..., 'S', Null)".
        Dim tipo_mo As String = IIf(IsNothing(ComboBox3.SelectedValue), "Null", ComboBox3.SelectedValue)
        Dim grabar As String
        Dim conexion2 As New Conexion
        ' Writes go through conexion2 because cnx is busy holding the open reader while the update
        ' loop runs.
        If (Not (cnx.isOpen())) Then cnx.abrirConexion()
        If (Not (conexion2.isOpen())) Then conexion2.abrirConexion()

        Dim consulta As String = "SELECT tipo_m_obra FROM gstpr_prod_categorias_clientes WHERE id_categoria_cliente= " & id_categoria_cliente
        lect = cnx.consulta(consulta)
        ' Categories whose tipo_m_obra is "Indirecto" get grabar "N" and all others get "S". If
        ' several rows come back, the last one read decides.
        While lect.Read()
            If lect("tipo_m_obra") = "Indirecto" Then
                grabar = "N"
            Else
                grabar = "S"
            End If
        End While
        lect.Close()

        ' tipo is 1 when id_empleados is NULL, meaning the row is keyed by
        ' id_empleado_no_solvirel; the update below picks its WHERE column from this.
        Dim consulta3 As String = "SELECT id_empleados_produccion, if(id_empleados IS NULL,1,0) AS tipo FROM gstpr_prod_empleadosmeisa 
            WHERE (id_empleados= " & ComboBox2.SelectedValue & " Or id_empleado_no_solvirel= " & ComboBox2.SelectedValue & ")
AND obra_generica = " & Me.obra_generica
        lect = cnx.consulta(consulta3)


        ' No existing row for this employee and obra_generica means a fresh insert. Otherwise
        ' every matching row is updated.
        If Not lect.HasRows Then
            'se inserta de 0 el registro
            Dim consulta_insertar As String
            ' Ids above 1000000 are stored in id_empleado_no_solvirel, the rest in id_empleados;
            ' entra_en_obra uses the same threshold.
            If ComboBox2.SelectedValue > 1000000 Then
                ' An id of 1000005 goes into id_empleado_no_solvirel here, while 42 goes into
                ' id_empleados in the Else branch.
                consulta_insertar = "INSERT INTO gstpr_prod_empleadosmeisa (id_empleado_no_solvirel, Categoria_zalreto, obra_generica,
origen, grabar_norravex, tipo_mo_solvirel) VALUES (" & ComboBox2.SelectedValue & ", " & id_categoria_cliente & ", " & Me.obra_generica & ", 'SOLVIREL',
'" & grabar & "', " & tipo_mo & ")"
            Else
                consulta_insertar = "INSERT INTO gstpr_prod_empleadosmeisa (id_empleados, Categoria_zalreto, obra_generica, origen,
grabar_norravex, tipo_mo_solvirel) VALUES (" & ComboBox2.SelectedValue & ", " & id_categoria_cliente & ", " & Me.obra_generica & ", 'SOLVIREL',
'" & grabar & "', " & tipo_mo & ")"
            End If
            conexion2.manipuladorDatos(consulta_insertar)
        Else
            While lect.Read()
                'se actualiza
                Dim consulta_actualizar As String
                ' The tipo flag from consulta3 picks the key column, so the update targets the
                ' same column the row was stored under.
                If lect("tipo") = 1 Then
                    consulta_actualizar = "UPDATE gstpr_prod_empleadosmeisa SET Categoria_zalreto= " & id_categoria_cliente & ",
grabar_norravex= '" & grabar & "', tipo_mo_solvirel= " & tipo_mo & " WHERE id_empleado_no_solvirel= " & ComboBox2.SelectedValue & " AND
obra_generica = " & Me.obra_generica
                Else
                    consulta_actualizar = "UPDATE gstpr_prod_empleadosmeisa SET Categoria_zalreto= " & id_categoria_cliente & ",
grabar_norravex= '" & grabar & "', tipo_mo_solvirel= " & tipo_mo & " WHERE id_empleados= " & ComboBox2.SelectedValue & " AND obra_generica = " & Me.obra_generica
                End If
                conexion2.manipuladorDatos(consulta_actualizar)

            End While
        End If
        lect.Close()

        conexion2.cerrarConexion()
        ' Starts as a detached row. The loop below replaces it with the table row whose second
        ' column equals the selected id, keeping the last match.
        Dim borrar_fila1 = tabla_empleado.NewRow
        For Each row As DataRow In tabla_empleado.Rows
            Dim fila = row
            If fila(1) = ComboBox2.SelectedValue Then
                borrar_fila1 = fila
            End If
        Next

        ' This must run before the row is removed. entra_en_obra reads ComboBox2.SelectedValue,
        ' which changes once the bound row leaves tabla_empleado.
        If CheckBox1.Checked Then
            'Decimos que el cliente ha entrado en obra
            Call entra_en_obra()
            CheckBox1.Checked = False
        End If


        tabla_empleado.Rows.Remove(borrar_fila1)

        ' The form closes on its own once every employee in the list has been handled.
        If tabla_empleado.Rows.Count = 0 Then

            Me.Close()

        End If

        cnx.cerrarConexion()
    End Sub
    ''' <summary>
    ''' Marks the selected employee as entered on the listing for obra_generica, using the date from
    ''' DateTimePicker9.
    ''' </summary>
    Private Sub entra_en_obra()
        Dim id_empleado As Integer = ComboBox2.SelectedValue
        Dim fecha_des As Date = DateTimePicker9.Value
        If Not cnx.isOpen Then cnx.abrirConexion()
        ' Uses the same 1000000 threshold as Button1_Click to choose the key column.
        If id_empleado > 1000000 Then 'Externo
            ' ToShortDateString output is parsed with '%d/%m/%Y', so this only works when the
            ' current culture writes short dates as day/month/year.
            Dim consulta As String = "UPDATE gstpr_prod_empleadosmeisa SET listado_zalreto = 1, entra_listado_zalreto= (STR_TO_DATE('" & fecha_des.ToShortDateString & "', '%d/%m/%Y')) WHERE id_empleado_no_solvirel = " & id_empleado & " AND obra_generica = " & Me.obra_generica
            cnx.manipuladorDatos(consulta)
        Else
            Dim consulta As String = "UPDATE gstpr_prod_empleadosmeisa SET listado_zalreto = 1, entra_listado_zalreto= (STR_TO_DATE('" & fecha_des.ToShortDateString & "', '%d/%m/%Y')) WHERE id_empleados = " & id_empleado & " AND obra_generica = " & Me.obra_generica
            cnx.manipuladorDatos(consulta)
        End If

        cnx.cerrarConexion()
    End Sub
    ''' <summary>
    ''' Closes the form without saving the current selection.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()

    End Sub
End Class
