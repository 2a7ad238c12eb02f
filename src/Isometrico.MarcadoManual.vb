' Records and withdraws manual non-destructive test requirements on pipe joints, and rebuilds a
' panel of joint checkboxes coloured by production state. marcado_manual finds or creates a
' "requerido" batch, then inserts or restores a required test row for each checked joint checkbox;
' desmarcado_manual stamps deletion data on the pending rows of the same joints. Both take the
' test type from the checked radio button in GroupBox20, ask for confirmation first and call
' desglose_linea at the end. They share the form-level connection cnx and reader lect, and write
' through a second Conexion because a reader can still be open on cnx. marcar_uniones_produccion
' fills Panel5 with one checkbox for the isometric and one per joint.
Imports MySqlConnector

Partial Public Class Isometrico
    Inherits System.Windows.Forms.Form


    Private fecha_soldado As DateTime
    Private fecha_armado As DateTime

    ''' <summary>
    ''' Marks checked joints as requiring the selected test type, grouping the new rows under a
    ''' manual batch tied to ComboBox23.
    ''' </summary>
    Private Sub marcado_manual()

        ' The batch is found by name, so each ComboBox23 entry maps to one manual batch; text
        ' "A12" gives the name "requerido A12".
        Dim remesa As String = "requerido " & ComboBox23.Text
        Dim fecha = DateTimePicker26.Value

        Dim consulta1, consulta2 As String

        Dim id_remesa As Integer
        Dim cnx1 As New Conexion

        If Not cnx.isOpen Then
            cnx.abrirConexion()
        End If
        consulta1 = "SELECT id_remesa FROM gstpr_calidad_remesas WHERE remesa= '" & MySqlHelper.EscapeString(remesa) & "'"
        lect = cnx.consulta(consulta1)

        ' No batch with that name exists yet, so one is created using the picker date as notice,
        ' test and modification date, with ComboBox23.SelectedValue as id_asunto and
        ' ComboBox30.SelectedValue as id_obra_generica.
        If Not lect.HasRows Then
            lect.Close()
            'crear una remesa
            If Not cnx1.isOpen Then
                cnx1.abrirConexion()
            End If
            ' ToShortDateString is parsed back with '%d/%m/%Y', so the statement only stores the
            ' intended date when the current culture writes short dates as day/month/year.
            consulta2 = "INSERT INTO gstpr_calidad_remesas (remesa, fecha_aviso, fecha_ensayo, id_usuario_modif, fecha_modificacion, id_asunto, id_obra_generica) VALUES 
('" & MySqlHelper.EscapeString(remesa) & "', STR_TO_DATE('" & fecha.ToShortDateString & "', '%d/%m/%Y'), STR_TO_DATE('" & fecha.ToShortDateString & "', '%d/%m/%Y'), " & _auth_id & ", STR_TO_DATE('" & fecha.ToShortDateString & "', '%d/%m/%Y'), " & ComboBox23.SelectedValue & ", " & ComboBox30.SelectedValue & ")"
            cnx1.manipuladorDatos(consulta2)
            ' The new batch id is read through cnx1, the same object that ran the insert, before
            ' that connection is closed.
            id_remesa = cnx1.ultimo_id("gstpr_calidad_remesas")
            cnx1.cerrarConexion()
        Else
            ' If several batches share the name, the id from the last row read is the one used.
            While lect.Read
                id_remesa = lect.Item("id_remesa")
            End While
            lect.Close()
        End If
        cnx.cerrarConexion()

        Dim fecha_programada As Date = DateTimePicker26.Value

        ' Only one radio button in the group is expected to be checked; FirstOrDefault returns
        ' Nothing when none is, which the next test reports.
        Dim gb = GroupBox20.Controls.OfType(Of RadioButton).FirstOrDefault(Function(r) r.Checked)

        Dim id_tipo_ensayo, id_union, id_isometrico As Integer
        Dim contador As Integer = 0
        If IsNothing(gb) Then
            MsgBox("No ha seleccionado ningún ensayo")
        Else
            ' The test type id is the text after the first underscore of the radio button's name,
            ' so "rb_4" gives 4; Val yields 0 for non-numeric text, and a name without an
            ' underscore makes the index fail.
            id_tipo_ensayo = Val(Split(gb.Name, "_")(1))
            contador = 0

            Dim respuesta = MsgBox("Se va a proceder a marcar las uniones que van a ser ensayadas segun el END tipo " & gb.Text, MsgBoxStyle.YesNo, "MARCADO MANUAL DE END")
            If respuesta = MsgBoxResult.Yes Then
                For Each c As Control In Panel1.Controls
                    If TypeOf c Is CheckBox Then

                        With CType(c, CheckBox)

                            ' Only checkboxes at X = 46 are treated as joints, which is the column
                            ' where joint checkboxes sit in the Panel5 layout built below;
                            ' isometric headers there sit at X = 16.
                            If (.Location.X = 46) And (.Checked) Then
                                ' Joint names follow "remesauni_<id_union>_union_<id_isometrico>",
                                ' so "remesauni_123_union_7" gives 123.
                                id_union = Val(Split(.Name, "_")(1))

                                If Not cnx.isOpen Then
                                    cnx.abrirConexion()
                                End If

                                consulta1 = "SELECT id_isometrico AS isometrico FROM gstpr_iso_union WHERE id_union = " & id_union
                                lect = cnx.consulta(consulta1)
                                While lect.Read()
                                    id_isometrico = lect.Item("isometrico")
                                End While
                                lect.Close()


                                ' The check matches any existing row for this joint and test type,
                                ' in any batch, including rows already stamped as deleted.
                                consulta1 = "SELECT id_union FROM gstpr_calidad_datos_remesa WHERE id_union= " & id_union & " AND id_tipo_ensayo= " & id_tipo_ensayo
                                lect = cnx.consulta(consulta1)

                                If Not lect.HasRows Then
                                    lect.Close()
                                    If Not cnx1.isOpen Then
                                        cnx1.abrirConexion()
                                    End If
                                    ' The new row points at the batch id from above, is flagged
                                    ' requerida = '1', and takes its modification date from the
                                    ' picker.
                                    consulta2 = "INSERT INTO gstpr_calidad_datos_remesa (remesa, id_isometrico, id_union, id_tipo_ensayo, id_usuario_modif, fecha_modificacion, requerida) VALUES (" & id_remesa & ", " & id_isometrico & ", " & id_union & ", " & id_tipo_ensayo & ", " & _auth_id & ", STR_TO_DATE('" & fecha_programada.ToShortDateString & "', '%d/%m/%Y'), '1')"
                                    cnx1.manipuladorDatos(consulta2)
                                    cnx1.cerrarConexion()
                                    contador = contador + 1
                                Else

                                    'SI EXISTE EL VALOR, Y HA SCA COHERENCIA EN EL BODY DEL GRID SIGNIFICA QUES QUE SE HA DESMARCADO(ES CURIOSO ESTE CASO). 
                                    'el body se ha cargado con los datos de campo, hay alguno que tiene requerida, NO realizado Y requerida, SI realizado(SE HA TENIIDO QUE DESMARCAR PQ NO SE HA ENSAYADO AL FINAL) y hay alguno que no tenga requerido
                                    'por lo tanto, se le activa la variable de ELIMINAR A NULL PARA QUE VUELVA A LA CONDICION DE ENSAYADO

                                    If Not cnx1.isOpen Then
                                        cnx1.abrirConexion()
                                    End If

                                    ' For an existing row, only rows with realizado still NULL
                                    ' have their deletion stamp cleared, which restores them as
                                    ' required; performed rows are left as they are.
                                    consulta2 = "UPDATE gstpr_calidad_datos_remesa SET id_usuario_eliminacion = Null , fecha_eliminacion= Null WHERE realizado IS NULL AND id_union= " & id_union & " AND id_tipo_ensayo= " & id_tipo_ensayo
                                    cnx1.manipuladorDatos(consulta2)
                                    cnx1.cerrarConexion()
                                    ' contador counts joints handled, not rows changed, so a joint
                                    ' whose rows were all performed still adds one.
                                    contador = contador + 1
                                    ' The reader is closed only after the update, which is why the
                                    ' write goes through cnx1 and not through cnx.
                                    lect.Close()

                                End If

                                ' cnx is closed for each joint and reopened on the next iteration
                                ' by the isOpen check.
                                cnx.cerrarConexion()
                            End If

                        End With

                    End If

                Next
                cnx.cerrarConexion()
                MsgBox("Se han marcado las uniones seleccionadas. Total " & contador)
                Call desglose_linea()

            End If


        End If

    End Sub

    Private Sub Button23_Click(sender As Object, e As EventArgs) Handles Button23.Click '---------------------------->BUTTON PARA MARCAR AMANO UNIONES PARA ENSAYAR. QUEDARIA MARCADAS COMO REQUERIDAS=1. 
        Call marcado_manual()
    End Sub

    Private Sub Button35_Click(sender As Object, e As EventArgs) Handles Button35.Click '---------------------------->BUTTON QUE DESMARCAR AMANO UNIONES SELECCIONADAS PARA NO SER ENSAYADAS EN ESE ISOMETRICO
        Call desmarcado_manual()
    End Sub


    ''' <summary>
    ''' Reverses manual marking: for each checked joint it soft-deletes the pending rows of the
    ''' selected test type by stamping the deletion date and user.
    ''' </summary>
    Private Sub desmarcado_manual()

        Dim fecha = DateTimePicker26.Value
        Dim gb = GroupBox20.Controls.OfType(Of RadioButton).FirstOrDefault(Function(r) r.Checked)

        Dim id_tipo_ensayo, id_union, id_isometrico As Integer
        Dim consulta As String
        Dim cnx1 As New Conexion
        Dim contador As Integer = 0
        If IsNothing(gb) Then
            MsgBox("No ha seleccionado ningún ensayo")
        Else
            id_tipo_ensayo = Val(Split(gb.Name, "_")(1))
            contador = 0

            Dim respuesta = MsgBox("Se va a proceder a desmarcar las uniones que van a ser ensayadas segun el END tipo " & gb.Text, MsgBoxStyle.YesNo, "DESMARCADO MANUAL DE END")
            If respuesta = MsgBoxResult.Yes Then
                For Each c As Control In Panel1.Controls
                    If TypeOf c Is CheckBox Then

                        With CType(c, CheckBox)

                            If (.Location.X = 46) And (.Checked) Then
                                id_union = Val(Split(.Name, "_")(1))

                                If Not cnx.isOpen Then
                                    cnx.abrirConexion()
                                End If

                                consulta = "SELECT id_isometrico AS isometrico FROM gstpr_iso_union WHERE id_union = " & id_union
                                lect = cnx.consulta(consulta)
                                While lect.Read()
                                    id_isometrico = lect.Item("isometrico")
                                End While
                                lect.Close()

                                ' All rows for the joint and test type are read, whichever batch
                                ' they belong to.
                                consulta = "SELECT realizado, id_ensayo_union FROM gstpr_calidad_datos_remesa WHERE id_union= " & id_union & " AND id_tipo_ensayo= " & id_tipo_ensayo
                                lect = cnx.consulta(consulta)
                                While lect.Read()

                                    ' Rows whose test has already been performed (realizado not
                                    ' NULL) are kept, so only pending requirements are withdrawn.
                                    If IsDBNull(lect.Item("realizado")) Then

                                        If Not cnx1.isOpen Then
                                            cnx1.abrirConexion()
                                        End If
                                        ' The update targets one row by id_ensayo_union and runs
                                        ' on cnx1 while lect is still reading on cnx.
                                        consulta = "UPDATE gstpr_calidad_datos_remesa SET fecha_eliminacion = STR_TO_DATE('" & fecha.ToShortDateString & "', '%d/%m/%Y'), " &
                                                    "id_usuario_eliminacion = " & _auth_id &
                                                    " WHERE id_ensayo_union= " & lect.Item("id_ensayo_union")
                                        cnx1.manipuladorDatos(consulta)
                                        cnx1.cerrarConexion()
                                        ' Here contador counts rows, not joints, so a joint with
                                        ' two pending rows adds 2 to the total shown.
                                        contador = contador + 1

                                    End If

                                End While
                                lect.Close()

                                cnx.cerrarConexion()

                            End If

                        End With

                    End If

                Next
                cnx.cerrarConexion()
                MsgBox("Se han desmarcado las uniones seleccionadas. Total " & contador)
                Call desglose_linea()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds Panel5 for the isometric selected in ComboBox1, adding a header checkbox and one
    ''' checkbox per joint.
    ''' </summary>
    Private Sub marcar_uniones_produccion()

        Panel5.VerticalScroll.Visible = True
        ' Disposing a child removes it from Panel5.Controls, so index 0 moves on to the next
        ' control until the collection is empty.
        While Panel5.Controls.Count > 0
            Panel5.Controls(0).Dispose()
        End While
        Panel5.Controls.Clear()

        Dim codigo As Integer, consulta As String
        Dim da As MySqlDataAdapter

        codigo = ComboBox1.SelectedValue

        ' A SelectedValue of 0 is taken to mean no isometric is selected.
        If codigo = 0 Then

            MsgBox("No hay isometrico seleccionado")

        Else

            If Not cnx.isOpen Then
                cnx.abrirConexion()
            End If

            ' orden1 is the sort key: the part before the first dot when the code has one ("12.1"
            ' gives 12), else the numeric value when it is non-zero ("7" gives 7), else "1000_"
            ' plus the code when it starts with a non-digit, which places such codes after
            ' ordinary numbered joints; ties fall back to id_union.
            consulta = "SELECT i.id_isometrico, u.id_union, u.id_tipo_union, rr.id_repeticion, i.cod_isometrico, u.cod_union, t.tipo_union, d.diametro_pulgadas, cr.cod_repeticion, p.fecha_armado, p.fecha_soldado,
IF(INSTR(u.cod_union, '.')>0, SUBSTRING_INDEX(u.cod_union,'.',1),if(CONVERT(u.cod_union, SIGNED)<> 0,CONVERT(u.cod_union, SIGNED),IF(not LEFT(u.cod_union,1) REGEXP('[0-9]'),CONCAT('1000_',u.cod_union), u.cod_union)))  as orden1
FROM gstpr_iso_isometricos AS i
LEFT JOIN gstpr_iso_union AS u ON u.id_isometrico=i.id_isometrico
LEFT JOIN gstpr_iso_tipo_union AS t ON t.id_tipo_union=u.id_tipo_union
LEFT JOIN gstpr_iso_diametros AS d ON d.id_diametro=u.id_diametro
LEFT JOIN gstpr_iso_repeticion_ensayos AS rr ON rr.id_union=u.id_union
LEFT JOIN gstpr_iso_codigo_repeticion AS cr ON cr.id_cod_repeticion=rr.cod_repeticion
LEFT JOIN gstpr_iso_produccion AS p ON p.id_union= u.id_union
WHERE u.fecha_eliminar IS NULL AND u.id_isometrico= " & codigo & " ORDER BY i.id_isometrico, CAST(orden1 as INT)ASC, u.id_union"


            da = New MySqlDataAdapter(consulta, cnx.conexion)
            tabla50.Clear()
            da.Fill(tabla50)
            cnx.cerrarConexion()

            ' Checkboxes are stacked from y = 16, moving down 30 pixels for each one added.
            Dim y As Integer = 16
            Dim codigo_iso, codigo_uni As Integer

            codigo_iso = -1
            codigo_uni = -1

            Dim tm As New CheckBox

            For Each fila As Object In tabla50.Rows
                codigo = fila.item("id_isometrico")

                ' A header checkbox is added each time id_isometrico changes; because the query
                ' filters on one isometric, this happens once per rebuild.
                If Not codigo = codigo_iso Then
                    Dim prueba As New CheckBox
                    prueba.Name = "remesaiso_" & fila.item("id_isometrico") & "_iso_Panel5"
                    prueba.Text = fila.item("cod_isometrico")
                    prueba.Height = 20
                    prueba.Width = 250
                    prueba.Location = New Point(16, y)
                    prueba.Visible = True
                    AddHandler prueba.Click, AddressOf Me.seleccionar_uniones_del_isometrico_panel5
                    Panel5.Controls.Add(prueba)

                    y = y + 30
                    codigo_iso = codigo
                End If

                Dim id_union As Integer = fila.item("id_union")

                If Not cnx.isOpen Then
                    cnx.abrirConexion()
                End If

                ' For each test type with orden below 12, this picks the newest row (highest
                ' id_ensayo_union) that has not been deleted for this joint, and returns the
                ' type's orden with empty columns when no such row exists.
                consulta = "SELECT
	t.orden,
	dr.id_ensayo_union,
    dr.requerida,
    dr.realizado,
    dr.remesa
    FROM
	gstpr_calidad_tipos_ensayos AS t
	LEFT JOIN (
	SELECT
		MAX( d.id_ensayo_union ) AS id_ensayo_union,
		d.id_tipo_ensayo 
	FROM
		gstpr_calidad_datos_remesa AS d 
	WHERE
		d.fecha_eliminacion IS NULL AND d.id_union = " & id_union & " GROUP BY
		d.id_union,
		d.id_tipo_ensayo 
	) AS s ON s.id_tipo_ensayo = t.id_ensayo
	LEFT JOIN gstpr_calidad_datos_remesa AS dr ON dr.id_ensayo_union = s.id_ensayo_union 
    WHERE
	t.orden < 12 
    ORDER BY
	t.orden ASC"

                da = New MySqlDataAdapter(consulta, cnx.conexion)
                tabla50_1.Clear()
                da.Fill(tabla50_1)
                cnx.cerrarConexion()

                Dim prueba2 As New CheckBox

                ' The repetition and production joins can return several rows for one joint; those
                ' rows are consecutive in the sort order, so comparing with codigo_uni adds only
                ' the first, whose repetition code is the one shown.
                If Not id_union = codigo_uni Then

                    Dim uni As New CheckBox
                    ' The name carries id_union as its second underscore-separated part, which is
                    ' the part the marking methods read back.
                    uni.Name = "remesauni_" & fila.item("id_union") & "_union_" & codigo

                    uni.Text = fila.item("tipo_union") & " - " & fila.item("cod_union") & fila.item("cod_repeticion") & " -Ø " & fila.item("diametro_pulgadas")
                    uni.Height = 20
                    uni.Width = 150
                    uni.Enabled = True

                    uni.Location = New Point(46, y)
                    uni.Visible = True

                    ' The welded date takes precedence: red means welded, blue means fitted but
                    ' not welded, and black means neither date is recorded.
                    If Not IsDBNull(fila.item("fecha_soldado")) Then
                        uni.ForeColor = Color.Red
                    ElseIf Not IsDBNull(fila.item("fecha_armado")) Then
                        uni.ForeColor = Color.Blue
                    Else
                        uni.ForeColor = Color.Black
                    End If


                    AddHandler uni.Click, AddressOf Me.datos_union_produccion
                    Panel5.Controls.Add(uni)
                    prueba2 = uni
                    y = y + 30
                    codigo_uni = id_union


                End If

            Next

            cnx.cerrarConexion()

        End If


    End Sub

End Class
