' Compares a weld union's recorded production data with newly entered values and writes only the
' fields the user marks. Each field pairs a new-value text box with a current-value text box and a
' toggle button whose click handler flips a sel_ flag between 0 and 1 and recolours the button.
' actualizar_union_bbdd_definir_valor_variables copies the new values into val_ variables and
' marks the fields that differ from the current ones. Button13 runs guardar_datos_Fabricacion,
' which inserts or updates the production row and the material assignment rows, then refreshes the
' parent form and marks the fields again. datos_union and datos_asignacion_union refill shared
' tables that the save step reads afterwards.
Imports DataGridViewAutoFilter
Imports MySqlConnector
Partial Public Class CompararDatosUnion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the new values into the val_ variables and marks, through each field's toggle button,
    ''' every field whose new value is present and differs from the current one. Because
    ''' PerformClick toggles, a flag that is already 1 when this runs is cleared instead of set, so
    ''' the sel_ flags must be 0 beforehand for the marks to come out right.
    ''' </summary>
    Public Function actualizar_union_bbdd_definir_valor_variables()
        ' An empty box becomes -1, meaning no value, and any other text is kept as is. For
        ' example, "" gives -1 and "57" gives "57".
        val_tubero1 = IIf(TextBox26.Text = "", -1, TextBox26.Text)
        val_tubero2 = IIf(TextBox27.Text = "", -1, TextBox27.Text)
        val_soldador1 = IIf(TextBox29.Text = "", -1, TextBox29.Text)
        val_soldador2 = IIf(TextBox30.Text = "", -1, TextBox30.Text)
        val_material1 = IIf(TextBox28.Text = "", -1, TextBox28.Text)
        val_material2 = IIf(TextBox31.Text = "", -1, TextBox31.Text)
        val_wps = IIf(TextBox34.Text = "", -1, TextBox34.Text)
        val_material_aporte = IIf(TextBox32.Text = "", -1, TextBox32.Text)
        val_colada_mat_aporte = IIf(TextBox33.Text = "", -1, TextBox33.Text)
        ' A field is marked only when the new value is not -1 and differs from the current box,
        ' which also maps empty to -1. For example, new "12" with current "" compares 12 to -1 and
        ' clicks Button15. New "" gives -1, so that field is never marked.
        If val_tubero1 <> -1 And val_tubero1 <> IIf(TextBox12.Text = "", -1, TextBox12.Text) Then
            Button15.PerformClick()
        End If
        If val_tubero2 <> -1 And val_tubero2 <> IIf(TextBox13.Text = "", -1, TextBox13.Text) Then
            Button16.PerformClick()
        End If
        If val_soldador1 <> -1 And val_soldador1 <> IIf(TextBox15.Text = "", -1, TextBox15.Text) Then
            Button17.PerformClick()
        End If
        If val_soldador2 <> -1 And val_soldador2 <> IIf(TextBox16.Text = "", -1, TextBox16.Text) Then
            Button18.PerformClick()
        End If
        If val_material1 <> -1 And val_material1 <> IIf(TextBox14.Text = "", -1, TextBox14.Text) Then
            Button19.PerformClick()
        End If
        If val_material2 <> -1 And val_material2 <> IIf(TextBox17.Text = "", -1, TextBox17.Text) Then
            Button20.PerformClick()
        End If
        If val_wps <> -1 And val_wps <> IIf(TextBox11.Text = "", -1, TextBox11.Text) Then
            Button23.PerformClick()
        End If
        If val_material_aporte <> -1 And val_material_aporte <> IIf(TextBox9.Text = "", -1, TextBox9.Text) Then
            Button21.PerformClick()
        End If
        If val_colada_mat_aporte <> -1 And val_colada_mat_aporte <> IIf(TextBox10.Text = "", -1, TextBox10.Text) Then
            Button22.PerformClick()
        End If
    End Function
    ''' <summary>
    ''' Returns the single non-deleted union, where fecha_eliminar is null, with lookup names joined
    ''' in. cod_union gets the repetition code appended when one exists.
    ''' </summary>
    Public Function datos_union(ByVal id_union As Integer) As DataTable
        Dim con1 As New Conexion
        If Not con1.isOpen() Then
            con1.abrirConexion()
        End If
        ' orden1 derives a sort key from cod_union. "12.3" gives "12", "15" gives 15, and "A4"
        ' converts to 0 and does not start with a digit, so it gives "1000_A4".
        Dim sql = "SELECT CONCAT(u.cod_union, if(cr.cod_repeticion IS NULL, '', cr.cod_repeticion)) as cod_union, d.diametro_pulgadas, t.tipo_union, z.zona_trabajo, s.schedule, 
r.rating, m.material, c.numero_circuito, sp.spool, u.id_diametro, u.id_tipo_union, u.id_zona_trabajo, u.id_schedule, 
u.id_rating, u.id_material, u.id_circuito, u.spool AS id_spool, u.id_union,  
IF(d.diametro_centesimal > 0, d.diametro_centesimal, 0) as diametro_centesimal, 
IF(u.pulgadas_equivalentes > 0, u.pulgadas_equivalentes, 0) as pulgadas_equivalentes,
IF(INSTR(u.cod_union, '.')>0, SUBSTRING_INDEX(u.cod_union,'.',1), 
if(CONVERT(u.cod_union, SIGNED)<> 0,CONVERT(u.cod_union, SIGNED), 
IF(not LEFT(u.cod_union,1) REGEXP('[0-9]'),CONCAT('1000_',u.cod_union), u.cod_union)))  as orden1, 
u.tie_in,
i.cod_isometrico
FROM gstpr_iso_union AS u
LEFT JOIN gstpr_iso_tipo_union AS t ON t.id_tipo_union=u.id_tipo_union
LEFT JOIN gstpr_iso_isometricos AS i ON i.id_isometrico=u.id_isometrico
LEFT JOIN gstpr_iso_diametros AS d ON d.id_diametro=u.id_diametro
LEFT JOIN gstpr_iso_zonas_trabajo AS z ON z.id_zona_trabajo=u.id_zona_trabajo
LEFT JOIN gstpr_iso_schedule AS s ON s.id_schedule=u.id_schedule
LEFT JOIN gstpr_iso_rating AS r ON r.id_rating=u.id_rating
LEFT JOIN gstpr_iso_material AS m ON m.id_material=u.id_material
LEFT JOIN gstpr_calidad_circuitos AS c ON c.id_circuito=u.id_circuito
LEFT JOIN gstpr_iso_spool AS sp ON sp.id_spool=u.spool
LEFT JOIN gstpr_iso_codigo_repeticion AS cr ON cr.id_cod_repeticion=u.id_cod_repeticion
WHERE u.fecha_eliminar IS NULL AND u.id_union= " & id_union & " ORDER BY CAST(orden1 as INT) ASC, u.id_union"

        Dim dataAadapter As New MySqlDataAdapter(sql, con1.conexion)
        ' Clearing first keeps only this union's rows in the shared datosUnion. The table returned
        ' is that same shared object, which guardar_datos_Fabricacion later reads.
        datosUnion.Clear()
        dataAadapter.Fill(datosUnion)
        con1.cerrarConexion()
        Return datosUnion
    End Function
    ''' <summary>
    ''' Returns the material assignments for the union that are still active, meaning
    ''' fecha_quitar_asignacion is null, in the shared datosAsignacionUnion.
    ''' </summary>
    Public Function datos_asignacion_union(ByVal id_union As Integer) As DataTable
        Dim con1 As New Conexion
        If Not con1.isOpen() Then
            con1.abrirConexion()
        End If
        Dim sql = "SELECT 
a.id_asign_materiales, 
a.id_material1, 
a.id_material2, 
a.punto_conexion, 
a.id_usuario,
a.fecha
FROM gstpr_prod_list_asignacionmateriales AS a
WHERE a.fecha_quitar_asignacion IS NULL AND a.id_union= " & id_union
        Dim dataAadapter As New MySqlDataAdapter(sql, con1.conexion)
        ' This clears the shared table for the same reason as datos_union.
        ' guardar_datos_Fabricacion reads datosAsignacionUnion directly rather than the returned
        ' reference.
        datosAsignacionUnion.Clear()
        dataAadapter.Fill(datosAsignacionUnion)
        con1.cerrarConexion()
        Return datosAsignacionUnion
    End Function
    Private Sub Button27_Click(sender As Object, e As EventArgs) Handles Button27.Click
    End Sub
    Private Sub Button25_Click(sender As Object, e As EventArgs) Handles Button25.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closing collapses the parent form's panel that shows this comparison.
    ''' </summary>
    Public Sub CompararDatosUnion_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        OrdenFabricacionIsometrico.SplitContainer9.Panel2Collapsed = True
    End Sub

    ''' <summary>
    ''' Shows the box's full text as a tooltip, which helps when the value is wider than the box.
    ''' </summary>
    Private Sub TextBox_TextChanged(sender As TextBox, e As EventArgs)
        ToolTip1.SetToolTip(sender, sender.Text)
    End Sub

    ''' <summary>
    ''' Every toggle handler follows this pattern. A flag of 0 becomes 1 and the button turns blue
    ''' on white, and a flag of 1 becomes 0 and the button returns to system colours. Any other flag
    ''' value leaves both the flag and the button unchanged.
    ''' </summary>
    Private Sub Button15_Click(sender As Button, e As EventArgs) Handles Button15.Click
        If sel_tubero1 = 0 Then
            sel_tubero1 = 1
            sender.BackColor = Color.Blue
            sender.ForeColor = Color.White
        ElseIf sel_tubero1 = 1 Then
            sel_tubero1 = 0
            sender.BackColor = SystemColors.Control
            sender.ForeColor = SystemColors.ControlText
        End If
    End Sub

    Private Sub Button16_Click(sender As Button, e As EventArgs) Handles Button16.Click
        If sel_tubero2 = 0 Then
            sel_tubero2 = 1
            sender.BackColor = Color.Blue
            sender.ForeColor = Color.White
        ElseIf sel_tubero2 = 1 Then
            sel_tubero2 = 0
            sender.BackColor = SystemColors.Control
            sender.ForeColor = SystemColors.ControlText
        End If
    End Sub

    Private Sub Button17_Click(sender As Button, e As EventArgs) Handles Button17.Click
        If sel_soldador1 = 0 Then
            sel_soldador1 = 1
            sender.BackColor = Color.Blue
            sender.ForeColor = Color.White
        ElseIf sel_soldador1 = 1 Then
            sel_soldador1 = 0
            sender.BackColor = SystemColors.Control
            sender.ForeColor = SystemColors.ControlText
        End If
    End Sub

    Private Sub Button18_Click(sender As Button, e As EventArgs) Handles Button18.Click
        If sel_soldador2 = 0 Then
            sel_soldador2 = 1
            sender.BackColor = Color.Blue
            sender.ForeColor = Color.White
        ElseIf sel_soldador2 = 1 Then
            sel_soldador2 = 0
            sender.BackColor = SystemColors.Control
            sender.ForeColor = SystemColors.ControlText
        End If
    End Sub

    Private Sub Button19_Click(sender As Button, e As EventArgs) Handles Button19.Click
        If sel_material1 = 0 Then
            sel_material1 = 1
            sender.BackColor = Color.Blue
            sender.ForeColor = Color.White
        ElseIf sel_material1 = 1 Then
            sel_material1 = 0
            sender.BackColor = SystemColors.Control
            sender.ForeColor = SystemColors.ControlText
        End If
    End Sub

    Private Sub Button20_Click(sender As Button, e As EventArgs) Handles Button20.Click
        If sel_material2 = 0 Then
            sel_material2 = 1
            sender.BackColor = Color.Blue
            sender.ForeColor = Color.White
        ElseIf sel_material2 = 1 Then
            sel_material2 = 0
            sender.BackColor = SystemColors.Control
            sender.ForeColor = SystemColors.ControlText
        End If
    End Sub

    Private Sub Button23_Click(sender As Button, e As EventArgs) Handles Button23.Click
        If sel_wps = 0 Then
            sel_wps = 1
            sender.BackColor = Color.Blue
            sender.ForeColor = Color.White
        ElseIf sel_wps = 1 Then
            sel_wps = 0
            sender.BackColor = SystemColors.Control
            sender.ForeColor = SystemColors.ControlText
        End If
    End Sub

    Private Sub Button21_Click(sender As Button, e As EventArgs) Handles Button21.Click
        If sel_material_aporte = 0 Then
            sel_material_aporte = 1
            sender.BackColor = Color.Blue
            sender.ForeColor = Color.White
        ElseIf sel_material_aporte = 1 Then
            sel_material_aporte = 0
            sender.BackColor = SystemColors.Control
            sender.ForeColor = SystemColors.ControlText
        End If
    End Sub

    Private Sub Button22_Click(sender As Button, e As EventArgs) Handles Button22.Click
        If sel_colada_mat_aporte = 0 Then
            sel_colada_mat_aporte = 1
            sender.BackColor = Color.Blue
            sender.ForeColor = Color.White
        ElseIf sel_colada_mat_aporte = 1 Then
            sel_colada_mat_aporte = 0
            sender.BackColor = SystemColors.Control
            sender.ForeColor = SystemColors.ControlText
        End If
    End Sub
    ''' <summary>
    ''' Writes the marked fields. Unmarked fields are left NULL on insert and untouched on update.
    ''' </summary>
    Private Sub guardar_datos_Fabricacion()
        Dim con1 As New Conexion
        If Not con1.isOpen() Then
            con1.abrirConexion()
        End If
        Dim fecha_armado As String
        ' The parent form's picker date is used for both fecha_armado and fecha_soldado in the
        ' insert.
        fecha_armado = OrdenFabricacionIsometrico.DateTimePicker1.Value.ToString("yyyy-MM-dd")
        Dim suma, filtro_asignacion As Integer
        ' sel_colada_mat_aporte is not part of this sum, so a save where only that field is marked
        ' reports that there is nothing to modify.
        suma = sel_tubero1 + sel_tubero2 + sel_soldador1 + sel_soldador2 + sel_material1 + sel_material2 + sel_material_aporte + sel_wps
        If suma = 0 Then
            MsgBox("No hay datos para modificar")
            con1.cerrarConexion()
            Exit Sub
        End If
        ' filtro_asignacion is the union id that the assignment updates match on. If the union has
        ' no active assignments it is 1, so rows with id_union = 1 are rewritten to this union.
        ' Otherwise it is id_union itself.
        Dim dt_asignacion As DataTable = datos_asignacion_union(id_union)
        If datosAsignacionUnion.Rows.Count = 0 Then
            filtro_asignacion = 1
        Else
            filtro_asignacion = id_union
        End If
        Try
            Dim bt As String
            ' When datosUnion holds no rows, a new production row is inserted. Each unmarked field
            ' becomes SQL Null, and the creator and Now() are recorded.
            If datosUnion.Rows.Count = 0 Then
                bt = "INSERT INTO gstpr_iso_produccion (id_union, armado1, armado2, fecha_armado, soldado1, soldado2, fecha_soldado, material_aporte, id_wps, empleado_crear, fecha_crear) VALUES 
(" & id_union & ", " & IIf(sel_tubero1 = 1, val_tubero1, "Null") & ", " & IIf(sel_tubero2 = 1, val_tubero2, "Null") & ", " & "'" & fecha_armado & "'" & ", " & IIf(sel_soldador1 = 1, val_soldador1, "Null") & ", " & IIf(sel_soldador2 = 1, val_soldador2, "Null") & ", 
" & "'" & fecha_armado & "'" & ", " & IIf(sel_material_aporte = 1, val_material_aporte, "Null") & ", " & IIf(sel_wps = 1, val_wps, "Null") & ", " & _auth_id & ", Now())"
                con1.manipuladorDatos(bt)
                ' In the insert branch, assignment updates are also limited to rows owned by the
                ' current user (id_usuario = _auth_id). The update branch does not apply that
                ' limit. A value of -1 is written as Null.
                If sel_material1 = 1 Then
                    bt = "UPDATE gstpr_prod_list_asignacionmateriales SET id_union = " & id_union & ", id_material1 = " & IIf(val_material1 = -1, "Null", val_material1) & " WHERE id_union = " & filtro_asignacion & " AND fecha_quitar_asignacion IS NULL AND id_usuario = " & _auth_id
                    con1.manipuladorDatos(bt)
                End If
                If sel_material2 = 1 Then
                    bt = "UPDATE gstpr_prod_list_asignacionmateriales SET id_union = " & id_union & ", id_material2 = " & IIf(val_material2 = -1, "Null", val_material2) & " WHERE id_union = " & filtro_asignacion & " AND fecha_quitar_asignacion IS NULL AND id_usuario = " & _auth_id
                    con1.manipuladorDatos(bt)
                End If
                con1.cerrarConexion()
            Else
                ' The SET list starts with empty_modificar, and each marked field appends "col =
                ' val,". fecha_modificar ends the list, so there is never a trailing comma. For
                ' example, with only wps marked, user 5 and value 3, the text reads "SET
                ' empleado_modificar = 5, id_wps = 3, fecha_modificar = Now() WHERE
                ' id_produccion_iso = ...".
                bt = "UPDATE gstpr_iso_produccion SET empleado_modificar = " & _auth_id & "," & IIf(sel_tubero1 = 1, " armado1 = " & val_tubero1 & ",", "") & IIf(sel_tubero2 = 1, " armado2 = " & val_tubero2 & ",", "") & IIf(sel_soldador1 = 1, " soldado1 = " & val_soldador1 & ",", "") & IIf(sel_soldador2 = 1, " 
soldado2 = " & val_soldador2 & ",", "") & IIf(sel_material_aporte = 1, " material_aporte = " & val_material_aporte & ",", "") & IIf(sel_wps = 1, " id_wps = " & val_wps & ",", "") & " fecha_modificar = Now() WHERE id_produccion_iso = " & id_produccion_iso
                con1.manipuladorDatos(bt)
                If sel_material1 = 1 Then
                    ' These are the same assignment updates as in the insert branch but without
                    ' the user filter, and they match on filtro_asignacion.
                    bt = "UPDATE gstpr_prod_list_asignacionmateriales SET id_union = " & id_union & ", id_material1 = " & IIf(val_material1 = -1, "Null", val_material1) & " WHERE id_union = " & filtro_asignacion & " AND fecha_quitar_asignacion IS NULL"
                    con1.manipuladorDatos(bt)
                End If
                If sel_material2 = 1 Then
                    bt = "UPDATE gstpr_prod_list_asignacionmateriales SET id_union = " & id_union & ", id_material2 = " & IIf(val_material2 = -1, "Null", val_material2) & " WHERE id_union = " & filtro_asignacion & " AND fecha_quitar_asignacion IS NULL"
                    con1.manipuladorDatos(bt)
                End If
                con1.cerrarConexion()
            End If
        Catch ex As Exception
            ' Any failure while building or running a statement closes the connection and shows
            ' the VB error number and description. Statements that already ran are not undone.
            con1.cerrarConexion()
            MsgBox("Error numero: " & Err.Number & " " & Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Saves first, then calls Quitar_Reserva_material_antes_asignar with -1, -1. The parent form
    ''' then reloads its per-union fabrication data and passes it on before the marks are
    ''' recalculated against it.
    ''' </summary>
    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        guardar_datos_Fabricacion()
        Dim cl_c_of As New Consultas_OrdenFabricacion(asunto, _auth_id, id_cliente, _obra_generica)
        cl_c_of.Quitar_Reserva_material_antes_asignar(-1, -1)

        OrdenFabricacionIsometrico.obtener_datos_fabricacion_por_union()
        OrdenFabricacionIsometrico.pasar_datos_fabricacion_por_union()
        ' This runs before the marks are recomputed, so the variables are refreshed from the
        ' reloaded tables before they are compared.
        actualizar_union_bbdd_datos_seleccionados(todosDatosFabricacionPorUnion, todosDatosSeleccionadosPorUnion)
        actualizar_union_bbdd_definir_valor_variables()
        ' The parent's breakdown and union list are refreshed last so they show the saved values.
        OrdenFabricacionIsometrico.llenar_despiece()
        OrdenFabricacionIsometrico.obtener_todosUnion()

    End Sub

End Class
