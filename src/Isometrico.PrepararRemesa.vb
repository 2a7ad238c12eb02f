' Builds a panel of checkboxes for the unions of one isometric and their test slots, and writes
' the ticked slots into a chosen remesa. marcar_uniones_remesa resolves an optional work-zone id
' and the remesa id, loads the union rows into tabla39, then queries tabla39_1 once per row for
' the latest test record of each test type and colours each slot by its state. Label double-clicks
' tick whole columns of cyan slots. pasar_remesa_genrica_a_laboratorio later reads back the slot
' names and X positions, so names and layout are a shared contract. Each query opens and closes
' the connection around it and reads through the shared reader lect.
Imports MySqlConnector

Partial Public Class Isometrico
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the checked radio button of GroupBox10, found again at the start of each
    ''' marcar_uniones_remesa call.
    ''' </summary>
    Dim rbutonUbicacion As RadioButton
    Private Sub marcar_uniones_remesa()
        ' FirstOrDefault gives Nothing when no button is checked, and the Else branch reads its
        ' Text, so a button must be checked whenever activar_ubicacion is nonzero.
        rbutonUbicacion = Me.GroupBox10.Controls.OfType(Of RadioButton).FirstOrDefault(Function(r) r.Checked = True)
        Dim ubicacion_seleccionada As String
        Dim ubicacion As Integer
        ' With activar_ubicacion at zero no zone condition is appended to the union query.
        If activar_ubicacion = 0 Then
            ubicacion_seleccionada = ""
            Label153.Text = "Desglose Isometrico"
        Else
            Label153.Text = "Desglose Isometrico " + rbutonUbicacion.Text
            If Not cnx.isOpen = True Then
                cnx.abrirConexion()
            End If
            Dim consulta As New MySqlCommand("SELECT id_zona_trabajo AS codigo FROM gstpr_iso_zonas_trabajo WHERE zona_trabajo = @zona", cnx.conexion)
            consulta.Parameters.AddWithValue("@zona", rbutonUbicacion.Text)
            Me.lect = consulta.ExecuteReader()
            'Relleno el dataset con los datos
            Do While lect.Read()
                ubicacion = lect("codigo")
            Loop
            lect.Close()
            cnx.cerrarConexion()
            ' For zone code 3 this appends " AND u.id_zona_trabajo = 3" to the union query's WHERE
            ' clause.
            ubicacion_seleccionada = " AND u.id_zona_trabajo = " & ubicacion
        End If

        ' The remesa name is looked up with a fixed prefix: combo text "5" searches for "requerido
        ' 5". If nothing matches, remesa_numero stays 0, and it is compared with each slot's
        ' remesa below.
        Dim remesa As String = "requerido " + ComboBox23.Text
        Dim remesa_numero As Integer
        If Not cnx.isOpen = True Then
            cnx.abrirConexion()
        End If
        Dim orden As New MySqlCommand("SELECT id_remesa FROM gstpr_calidad_remesas WHERE remesa= @remesa", cnx.conexion)
        orden.Parameters.AddWithValue("@remesa", remesa)
        lect = orden.ExecuteReader()
        Do While lect.Read()
            remesa_numero = lect("id_remesa")
        Loop
        lect.Close()
        cnx.cerrarConexion()


        Panel3.VerticalScroll.Visible = True
        ' Clearing first keeps repeated calls from stacking checkboxes on top of the previous
        ' layout.
        Panel3.Controls.Clear()
        Dim isometrico_numero As Integer = ComboBox1.SelectedValue
        If cnx.isOpen = False Then
            cnx.abrirConexion()
        End If
        ' orden1 is a sort key taken from cod_union. With a dot it is the text before the first
        ' dot ("12.3" gives "12"). Otherwise it is the numeric value when that is nonzero, and
        ' otherwise the code itself, prefixed with "1000_" when it starts with a non-digit. Rows
        ' are ordered by its integer cast, then by id_union, so the rows of one union sit
        ' together.
        Dim q As String = "SELECT i.id_isometrico, u.id_union, u.id_tipo_union, rr.id_repeticion, i.cod_isometrico, u.cod_union, t.tipo_union, d.diametro_pulgadas, cr.cod_repeticion,
IF(INSTR(u.cod_union, '.')>0, SUBSTRING_INDEX(u.cod_union,'.',1),if(CONVERT(u.cod_union, SIGNED)<> 0,CONVERT(u.cod_union, SIGNED),IF(not LEFT(u.cod_union,1) REGEXP('[0-9]'),CONCAT('1000_',u.cod_union), u.cod_union)))  as orden1
FROM gstpr_iso_isometricos AS i
LEFT JOIN gstpr_iso_union AS u ON u.id_isometrico=i.id_isometrico
LEFT JOIN gstpr_iso_tipo_union AS t ON t.id_tipo_union=u.id_tipo_union
LEFT JOIN gstpr_iso_diametros AS d ON d.id_diametro=u.id_diametro
LEFT JOIN gstpr_iso_repeticion_ensayos AS rr ON rr.id_union=u.id_union
LEFT JOIN gstpr_iso_codigo_repeticion AS cr ON cr.id_cod_repeticion=rr.cod_repeticion
WHERE u.fecha_eliminar IS NULL AND u.id_isometrico= " & isometrico_numero & ubicacion_seleccionada & " ORDER BY i.id_isometrico, CAST(orden1 as INT)ASC, u.id_union"

        Dim da As New MySqlDataAdapter(q, cnx.conexion)
        tabla39.Clear()
        da.Fill(tabla39)
        Me.cnx.cerrarConexion()

        ' y_17 is the vertical cursor and moves down 30 for each header or union line. x_17 and x
        ' hold the last isometric and union ids seen; starting both at -1 forces a new group on
        ' the first row.
        Dim y_17 As Integer = 16
        Dim x_17 As Integer = -1

        Dim x As Integer = -1
        Dim chk As New CheckBox

        For Each dr In Me.tabla39.Rows
            'Comprobar si el isometrico actual es igual que el isometrico45 anterior
            isometrico_numero = dr("id_isometrico")
            ' Rows come sorted by id_isometrico, so each isometric gets one header checkbox.
            If isometrico_numero <> x_17 Then
                'Si son distintos creamos uno nuevo con el isometrico45 actual
                Dim chk_1 As New CheckBox
                chk_1.Name = "remesaiso_" & dr("id_isometrico") & "_iso_Panel3"
                chk_1.Text = dr("cod_isometrico")
                chk_1.Height = 20
                chk_1.Width = 250

                chk_1.Location = New System.Drawing.Point(16, y_17)
                chk_1.Visible = True
                AddHandler chk_1.Click, AddressOf Me.seleccionar_uniones_del_isometrico_panel3
                Me.Panel3.Controls.Add(chk_1)
                y_17 += 30
                'ponemos el valor de x_17 como el del isometrico45 actual para que no se repita en la siguiente vuelta
                x_17 = isometrico_numero
            End If

            'https://forums.asp.net/t/1178994.aspx?Group+the+records+with+id+and+do+count+in+a+query

            'creamos una donde almacenamos todas las veces que aparece cada union en la tabla de laboratorios 
            If cnx.isOpen = False Then
                cnx.abrirConexion()
            End If
            Dim union_numero As Integer = dr("id_union")
            ' Lists every test type with orden below 12 and left-joins the newest non-deleted
            ' remesa record of this union for that type, so a type with no record still yields a
            ' row with NULLs. This query runs for every row of tabla39, before the repeated-union
            ' check.
            Dim q_1 As String = "SELECT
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
		d.fecha_eliminacion IS NULL AND d.id_union = " & union_numero & " GROUP BY
		d.id_union,
		d.id_tipo_ensayo 
	) AS s ON s.id_tipo_ensayo = t.id_ensayo
	LEFT JOIN gstpr_calidad_datos_remesa AS dr ON dr.id_ensayo_union = s.id_ensayo_union 
	WHERE
	t.orden < 12 
    ORDER BY
	t.orden ASC"
            'Verificamos que haya datos 
            Dim da_1 As New MySqlDataAdapter(q_1, cnx.conexion)
            tabla39_1.Clear()
            da_1.Fill(tabla39_1)
            Me.cnx.cerrarConexion()

            Dim chk_2 As New CheckBox
            ' The join with repetitions can return a union on several consecutive rows; x makes
            ' only the first of them draw a line.
            If union_numero <> x Then
                Dim chk_3 As New CheckBox
                ' After the slot suffix "_<orden>_<id_ensayo_union>" is appended, splitting on "_"
                ' puts the id_ensayo_union at index 5, which pasar_remesa_genrica_a_laboratorio
                ' reads.
                chk_3.Name = "remesauni_" & dr("id_union") & "_union_" & isometrico_numero
                chk_3.Text = dr("tipo_union") & " - " & dr("cod_union") & dr("cod_repeticion") & " -Ø " & dr("diametro_pulgadas")
                chk_3.Height = 20
                chk_3.Width = 150

                chk_3.Location = New System.Drawing.Point(46, y_17)
                chk_3.Visible = True
                chk_3.Enabled = True
                AddHandler chk_3.Click, AddressOf Me.datos_union
                Me.Panel3.Controls.Add(chk_3)
                chk_2 = chk_3
                y_17 += 30
                'ponemos el valor de x como el de la union actual para que no se repita en la siguiente vuelta
                x = union_numero
                If tabla39_1.Rows.Count = 0 Then
                Else
                    For Each dr_1 In tabla39_1.Rows
                        Dim chk_4 As New CheckBox
                        chk_4.Name = chk_3.Name & "_" & dr_1("orden") & "_" & dr_1("id_ensayo_union")
                        chk_4.Height = 14
                        chk_4.Width = 13
                        ' Slots sit in columns at X = 260 + orden * 80, so orden 1 lands at 340
                        ' and orden 0 at 260, which is left of the 325 threshold used when
                        ' transferring.
                        chk_4.Location = New System.Drawing.Point(260 + dr_1("orden") * 80, chk_2.Location.Y)
                        chk_4.Visible = True
                        chk_4.FlatStyle = FlatStyle.Flat
                        ' The states are checked in order. A record in another remesa that is not
                        ' done is yellow and locked. A required, done record is yellow, ticked and
                        ' locked. A required record not yet done is cyan and is the only
                        ' selectable state. Anything else is red and locked. A NULL remesa counts
                        ' as the current one, so remesa 7 against current 5 with realizado NULL
                        ' takes the first branch.
                        If Not (IIf(IsDBNull(dr_1("remesa")), remesa_numero, dr_1("remesa")) = remesa_numero) And IsDBNull(dr_1("realizado")) Then
                            chk_4.BackColor = Color.Yellow
                            chk_4.Enabled = False
                        ElseIf (IIf(IsDBNull(dr_1("requerida")), 0, dr_1("requerida")) = 1 And IIf(IsDBNull(dr_1("realizado")), 0, dr_1("realizado")) = 1) Then
                            chk_4.BackColor = Color.Yellow
                            chk_4.Checked = True
                            chk_4.Enabled = False
                        ElseIf (IIf(IsDBNull(dr_1("requerida")), 0, dr_1("requerida")) = 1) And IsDBNull(dr_1("realizado")) Then
                            chk_4.BackColor = Color.Cyan
                        Else
                            chk_4.BackColor = Color.Red
                            chk_4.Enabled = False
                        End If
                        Me.Panel3.Controls.Add(chk_4)
                    Next
                End If
            End If
        Next


        ' Clears every zone radio button and activar_ubicacion, so the next load has no zone
        ' filter until a zone is chosen again.
        For Each btn_c As Control In GroupBox10.Controls
            If TypeOf btn_c Is RadioButton Then
                Dim rb As RadioButton = btn_c
                rb.Checked = False
                activar_ubicacion = 0
            End If
        Next
    End Sub

    ''' <summary>
    ''' The label's X marks a column: a label at 360 ticks the cyan boxes whose X lies strictly
    ''' between 310 and 360, which is the orden 1 column at 340.
    ''' </summary>
    Private Sub Label152_Click(sender As Label, e As EventArgs) Handles Label152.DoubleClick, Label151.DoubleClick, Label150.DoubleClick, Label149.DoubleClick, Label145.DoubleClick, Label144.DoubleClick, Label143.DoubleClick, Label142.DoubleClick, Label141.DoubleClick, Label140.DoubleClick, Label139.DoubleClick
        Dim posi As Integer
        posi = sender.Location.X
        For Each btn As Control In Panel3.Controls
            'Miramos si el control es un CheckBox
            If TypeOf btn Is CheckBox Then
                'Creamos el CheckBox
                Dim chk As CheckBox = btn
                'compruebo si el boton esta pulsado comparando los valores del btn* con las coordenadas del bucle
                If (posi - 50) < chk.Location.X And chk.Location.X < posi And chk.BackColor = Color.Cyan Then
                    chk.Checked = True
                End If
            End If
        Next
    End Sub

    Private Sub pasar_remesa_genrica_a_laboratorio()
        Dim fecha_remesa As Date
        Dim remesa_numero As String = ComboBox22.SelectedValue
        Dim usuario_id As Long = _auth_id
        'buscamos el dia que se va a realizar el ensayo
        If cnx.isOpen = False Then
            cnx.abrirConexion()
        End If
        ' The last matching row sets fecha_remesa; with no row it keeps the default Date value.
        Dim orden As String = "SELECT fecha_ensayo FROM gstpr_calidad_remesas WHERE id_remesa= " & remesa_numero
        lect = cnx.consulta(orden)
        Do While lect.Read()
            fecha_remesa = lect("fecha_ensayo")
        Loop
        lect.Close()
        cnx.cerrarConexion()

        Dim titular_remesa As Long

        Try
            ' Only Yes proceeds; No and Cancel leave every record unchanged.
            If MsgBox("Va a a generar una remesa de END para realizar el dia " & fecha_remesa & ", por el laboratorio " & ComboBox21.Text & ". Es Correcto", MsgBoxStyle.YesNoCancel, "GENERAR REMESA") = MsgBoxResult.Yes Then
                For Each btn As Control In Panel3.Controls
                    'Miramos si el control es un CheckBox
                    If TypeOf btn Is CheckBox Then
                        'Creamos el CheckBox
                        Dim chk As CheckBox = btn
                        'compruebo si el boton esta pulsado comparando los valores del btn* con las coordenadas del bucle
                        If chk.Location.X > 325 And chk.Checked = True Then
                            ' Index 5 of the underscore-split name is the id_ensayo_union appended
                            ' when the slot was built; Val gives 0 if that part is empty.
                            titular_remesa = Val(Split(chk.Name, "_")(5))
                            If Not cnx.isOpen = True Then
                                cnx.abrirConexion()
                            End If
                            ' The date is written with ToShortDateString and parsed as '%d/%m/%Y',
                            ' so it only matches when the current culture's short date is
                            ' day/month/year.
                            Dim remesa As String = "UPDATE gstpr_calidad_datos_remesa Set remesa = " & remesa_numero & ", id_usuario_modif = " & usuario_id & ", fecha_modificacion = STR_TO_DATE('" & fecha_remesa.ToShortDateString & "', '%d/%m/%Y') WHERE id_ensayo_union = " & titular_remesa
                            cnx.manipuladorDatos(remesa)
                            cnx.cerrarConexion()

                        End If
                    End If
                Next
                MsgBox("las uniones seleccionadas se han agregado a la remesa")
            End If

        Catch ex As Exception
            ' Closes the connection before the message box so a failed update does not leave it
            ' open.
            cnx.cerrarConexion()
            MsgBox("Error numero: " & Err.Number, MsgBoxStyle.OkOnly, Err.Description)
        End Try
        cnx.cerrarConexion()

    End Sub
    Private Sub Button24_Click(sender As Object, e As EventArgs) Handles Button24.Click
        pasar_remesa_genrica_a_laboratorio()
    End Sub

    Private Sub Button33_Click(sender As Object, e As EventArgs) Handles Button33.Click
        ' The handler is detached while the search prompt runs and reattached afterwards, so combo
        ' changes made in between do not fire it.
        RemoveHandler ComboBox22.SelectedIndexChanged, AddressOf ComboBox22_SelectedIndexChanged

        ' Val turns the typed text into a number; the prompt's default answer is 1, and unreadable
        ' input gives 0.
        Dim opcion As Integer = Val(InputBox("Introduce un criterio de busqueda (1)Isométrico, (2)Linea o (3)Cod. Circuito", "BUSCAR REMESA", 1))
        If opcion = 1 Then
        ElseIf opcion = 2 Then
        ElseIf opcion = 3 Then

        Else

        End If
        AddHandler ComboBox22.SelectedIndexChanged, AddressOf ComboBox22_SelectedIndexChanged

    End Sub
End Class
