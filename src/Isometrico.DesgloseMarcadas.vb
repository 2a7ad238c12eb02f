' Builds two views of the joints in a chosen isometric or line for the test type picked in
' GroupBox20. One view is a list of checkboxes in Panel1, highlighting the joints required for
' that test. The other fills the text boxes in GroupBox21 with required-versus-tested counts per
' joint type and material. Both methods read the test id from the second underscore-separated part
' of the checked radio button's name and the scope from GroupBox44. Each opens cnx if needed,
' fills its own shared DataTable and closes the connection before touching the controls.
Imports MySqlConnector
Imports System.Math
Partial Public Class Isometrico
    Inherits System.Windows.Forms.Form

#Region "VARIABLES"


#End Region
#Region "FUNCIONES"
    Private Sub desglose_linea()
        Dim ensayo As RadioButton = GroupBox20.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked = True)
        Dim desglose_como As RadioButton = GroupBox44.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked = True)
        Dim id_iso As Integer
        Dim id_linea As Integer
        Dim sentencia_sql As String
        ' The scope radio button decides which filter clause is spliced into the WHERE of the
        ' query below.
        If desglose_como.Text = "Isométrico" Then
            If (ComboBox1.Text = "") Then
                MsgBox("Seleccione un isométrico")
                Exit Sub
            Else
                id_iso = ComboBox1.SelectedValue
                sentencia_sql = "i.id_isometrico = " & id_iso
            End If
        ElseIf desglose_como.Text = "Línea" Then
            If (ComboBox39.Text = "") Then
                MsgBox("Seleccione una linea")
                Exit Sub
            Else
                id_linea = ComboBox39.SelectedValue
                sentencia_sql = "i.id_linea = " & id_linea
            End If
        End If
        If IsNothing(ensayo) Then
            MsgBox("No ha seleccionado ningún ensayo")
            Exit Sub
        End If
        Dim res As Integer
        ' Takes the text after the first underscore of the radio button's name, so a name such as
        ' "rb_3" gives test id 3; Val returns 0 when that part is not numeric.
        res = CInt(Val(Split(ensayo.Name, "_")(1)))
        Panel1.VerticalScroll.Visible = True
        ' Iterates over a ToList copy because disposing a child removes it from Panel1.Controls,
        ' which would otherwise change the collection during enumeration.
        For Each c As Control In Panel1.Controls.Cast(Of Control)().ToList()
            c.Dispose()
        Next
        Panel1.Controls.Clear()

        If Not cnx.isOpen Then cnx.abrirConexion()
        ' orden1 is a numeric-style sort key taken from the joint code. "12.1" gives 12 (the text
        ' before the first dot), "7A" converts to 7, and a code starting with a non-digit such as
        ' "B3" becomes "1000_B3". The LEFT JOINs can return several rows per joint (one per batch,
        ' result or repetition row), and ordering by id_union last keeps those rows adjacent.
        Dim sql As String = "SELECT i.id_isometrico, u.id_union, u.id_tipo_union, dr.requerida, dr.id_tipo_ensayo, re.liberado, rr.id_repeticion, i.cod_isometrico, u.cod_union, t.tipo_union, d.diametro_pulgadas, dr.fecha_eliminacion, cr.cod_repeticion,
IF(INSTR(u.cod_union, '.')>0, SUBSTRING_INDEX(u.cod_union,'.',1),if(CONVERT(u.cod_union, SIGNED)<> 0,CONVERT(u.cod_union, SIGNED),IF(not LEFT(u.cod_union,1) REGEXP('[0-9]'),CONCAT('1000_',u.cod_union), u.cod_union)))  as orden1
FROM gstpr_iso_union AS u
LEFT JOIN gstpr_iso_isometricos AS i ON i.id_isometrico=u.id_isometrico
LEFT JOIN gstpr_calidad_datos_remesa AS dr ON dr.id_union=u.id_union
LEFT JOIN gstpr_calidad_resultados_ensayos AS re ON re.id_union=u.id_union
LEFT JOIN gstpr_iso_tipo_union AS t ON t.id_tipo_union=u.id_tipo_union
LEFT JOIN gstpr_iso_diametros AS d ON d.id_diametro=u.id_diametro
LEFT JOIN gstpr_iso_repeticion_ensayos AS rr ON rr.id_union=u.id_union
LEFT JOIN gstpr_iso_codigo_repeticion AS cr ON cr.id_cod_repeticion=rr.cod_repeticion
WHERE u.fecha_eliminar IS NULL AND i.fecha_eliminar IS NULL AND " & sentencia_sql & " ORDER BY i.id_isometrico, CAST(orden1 as INT)ASC, u.id_union"
        Dim sdA6 As New MySqlDataAdapter(sql, cnx.conexion)
        tabla33.Clear()
        sdA6.Fill(tabla33)
        cnx.cerrarConexion()
        ' altura is the running Y position in Panel1: it starts at 16 and every added checkbox
        ' moves it down 30 pixels.
        Dim altura As Integer = 16
        Dim id_isoant As Integer = -1
        Dim id_unionant As Integer = -1
        ' Holds the last joint checkbox created, so a later duplicate row of the same joint can
        ' still turn it yellow.
        Dim checkboxant1 As New CheckBox
        If tabla33.Rows.Count = 0 Then
            MsgBox("No hay uniones que mostrar")

        Else
            For Each row In tabla33.Rows
                Dim id_iso_fila As Integer = row.Item("id_isometrico")
                ' Rows arrive sorted by isometric, so a change of id marks the start of a new
                ' group. That group gets a header checkbox at X 16, named "ckbox_<id>_iso_Panel1".
                If Not id_iso_fila = id_isoant Then
                    Dim ncehckbox1 As New CheckBox
                    ncehckbox1.Name = "ckbox_" & row.Item("id_isometrico") & "_iso_Panel1"
                    ncehckbox1.Text = row.Item("cod_isometrico")
                    ncehckbox1.Height = 20
                    ncehckbox1.Width = 250
                    ncehckbox1.Location = New System.Drawing.Point(16, altura)
                    ncehckbox1.Visible = True
                    AddHandler ncehckbox1.Click, AddressOf seleccionar_uniones_del_isometrico_panel1
                    Panel1.Controls.Add(ncehckbox1)
                    altura = altura + 30
                    id_isoant = id_iso_fila
                End If


                Dim id_union As Integer = row.Item("id_union")
                ' A new id_union gets one checkbox, indented to X 46 and named
                ' "ckbox_<union>_union_<iso>". Repeated rows for the same joint create no new
                ' control.
                If Not id_union = id_unionant Then
                    Dim ncehckbox As New CheckBox
                    ncehckbox.Name = "ckbox_" & row.Item("id_union") & "_union_" & id_iso_fila
                    ncehckbox.Text = row.Item("tipo_union") & " - " & row.Item("cod_union") & row.Item("cod_repeticion") & " -Ø " & row.Item("diametro_pulgadas")
                    ncehckbox.Height = 20
                    ncehckbox.Width = 250
                    ncehckbox.Location = New System.Drawing.Point(46, altura)
                    ncehckbox.Visible = True
                    ' Null requerida and id_tipo_ensayo count as 0. Example: with res = 3, a row
                    ' with requerida 1, id_tipo_ensayo 3 and no fecha_eliminacion makes the box
                    ' yellow. A row with id_tipo_ensayo 2 leaves it uncoloured.
                    If IIf(IsDBNull(row.Item("requerida")), 0, row.Item("requerida")) = 1 And IIf(IsDBNull(row.Item("id_tipo_ensayo")), 0, row.Item("id_tipo_ensayo")) = res And IsDBNull(row.Item("fecha_eliminacion")) Then
                        ncehckbox.BackColor = Color.Yellow
                    Else
                        ncehckbox.Checked = False
                    End If
                    Panel1.Controls.Add(ncehckbox)
                    altura = altura + 30
                    id_unionant = id_union
                    checkboxant1 = ncehckbox
                Else

                    ' The matching batch row may not be the first row of the joint, so later rows
                    ' can still highlight the checkbox created earlier.
                    If IIf(IsDBNull(row.Item("requerida")), 0, row.Item("requerida")) = 1 And IIf(IsDBNull(row.Item("id_tipo_ensayo")), 0, row.Item("id_tipo_ensayo")) = res And IsDBNull(row.Item("fecha_eliminacion")) Then
                        checkboxant1.BackColor = Color.Yellow
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Shows, for each joint type and material, how many joints are in test batches for the
    ''' selected test and how many of them have a test result.
    ''' </summary>
    Sub calculo_marcadas_ensayadas()
        Dim ensayo As RadioButton = GroupBox20.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked = True)
        Dim desglose_como As RadioButton = GroupBox44.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked = True)
        Dim id_iso As Integer
        Dim id_linea As Integer
        Dim sentencia_sql As String
        If desglose_como.Text = "Isométrico" Then
            If (ComboBox1.Text = "") Then
                MsgBox("Seleccione un isométrico")
                Exit Sub
            Else
                id_iso = ComboBox1.SelectedValue
                sentencia_sql = "i.id_isometrico = " & id_iso
            End If
        ElseIf desglose_como.Text = "Línea" Then
            If (ComboBox39.Text = "") Then
                MsgBox("Seleccione una linea")
                Exit Sub
            Else
                id_linea = ComboBox39.SelectedValue
                ' Unlike desglose_linea, this query joins the line table as l, so the line filter
                ' is written against l.id_linea.
                sentencia_sql = "l.id_linea = " & id_linea
            End If
        End If
        Dim id As Integer
        If IsNothing(ensayo) Then
            MsgBox("No ha seleccionado ningún ensayo")
            Exit Sub
        End If
        id = CInt(Val(Split(ensayo.Name, "_")(1)))

        Dim id_asunto As Integer
        ' The project id from ComboBox23 is added to the filter, so only isometrics of that
        ' project are counted.
        id_asunto = ComboBox23.SelectedValue
        Dim id_fase As Integer
        id_fase = ComboBox30.SelectedValue
        ' Clears every text box inside the child GroupBoxes of GroupBox21 and sets it to white
        ' first. Joint types or materials with no row in the result are therefore left blank
        ' rather than showing stale counts.
        For Each obj As Control In GroupBox21.Controls
            If TypeOf obj Is GroupBox Then
                Dim grouper As GroupBox
                grouper = obj
                For Each flowers As Control In grouper.Controls
                    If TypeOf flowers Is TextBox Then
                        Dim kk As TextBox
                        kk = flowers
                        kk.Text = ""
                        kk.BackColor = Color.White
                    End If
                Next
            End If
        Next
        If Not cnx.isOpen Then cnx.abrirConexion()
        ' Starts from the batch rows for the chosen test. cuenta counts distinct joints in those
        ' batches; realizadas counts distinct joints that also have a result row, because COUNT
        ' ignores the NULL e.id_union left by unmatched joins. Rows are grouped by joint type,
        ' material category and line.
        Dim sql As String = "SELECT
	COUNT( DISTINCT d.id_union ) AS cuenta,
	COUNT( DISTINCT e.id_union ) AS realizadas,
	t.tipo_union AS nombre_union,
	u.id_tipo_union,
	u.id_material,
    me.id_materiales_porcentaje_end AS material,
	l.id_linea 
FROM
	gstpr_calidad_datos_remesa AS d
	LEFT JOIN gstpr_iso_union AS u ON u.id_union = d.id_union
	LEFT JOIN gstpr_iso_isometricos AS i ON i.id_isometrico = u.id_isometrico
	LEFT JOIN gstpr_iso_linea AS l ON l.id_linea = i.id_linea
	LEFT JOIN gstpr_iso_tipo_union AS t ON t.id_tipo_union = u.id_tipo_union
	LEFT JOIN gstpr_iso_material AS m ON m.id_material = u.id_material
    LEFT JOIN gstpr_iso_materiales_end AS me ON me.id_materiales_porcentaje_end=m.id_material_end
	LEFT JOIN gstpr_calidad_resultados_ensayos AS e ON e.id_union=d.id_union
	WHERE " & sentencia_sql & " AND i.id_asunto = " & id_asunto & " AND d.id_tipo_ensayo = " & id & " GROUP BY
	u.id_tipo_union,
	me.id_materiales_porcentaje_end,
	l.id_linea"
        Dim sdA6 As New MySqlDataAdapter(sql, cnx.conexion)
        tabla34.Clear()
        sdA6.Fill(tabla34)
        cnx.cerrarConexion()
        ' Each result row is matched to the child GroupBox whose caption equals the joint type
        ' name. If several rows map to the same text box, the later row overwrites it.
        For Each rowe In tabla34.Rows
            Dim name_tipo_union As String = rowe.Item("nombre_union")
            For Each obj As Control In GroupBox21.Controls
                If TypeOf obj Is GroupBox Then
                    Dim grouper As GroupBox
                    grouper = obj
                    If grouper.Text = rowe.Item("nombre_union") Then
                        For Each flowers As Control In grouper.Controls
                            If TypeOf flowers Is TextBox Then
                                Dim kk As TextBox
                                kk = flowers
                                ' Material category 1 goes to the box whose name contains "AC", 3
                                ' to "Inox" and 2 to "Aleado". The text is "cuenta / realizadas":
                                ' for example, 5 / 3 turns red because fewer joints were tested
                                ' than required, while 4 / 4 or 4 / 5 turns cyan.
                                If flowers.Name.Contains("AC") And rowe.Item("material") = 1 Then
                                    flowers.Text = ""
                                    flowers.Text = rowe.Item("cuenta") & " / " & rowe.Item("realizadas")
                                    If rowe.Item("cuenta") <= rowe.Item("realizadas") Then
                                        flowers.BackColor = Color.Cyan
                                    ElseIf rowe.Item("cuenta") > rowe.Item("realizadas") Then
                                        flowers.BackColor = Color.Red
                                    End If
                                End If
                                If flowers.Name.Contains("Inox") And rowe.Item("material") = 3 Then
                                    flowers.Text = ""
                                    flowers.Text = rowe.Item("cuenta") & " / " & rowe.Item("realizadas")
                                    If rowe.Item("cuenta") <= rowe.Item("realizadas") Then
                                        flowers.BackColor = Color.Cyan
                                    ElseIf rowe.Item("cuenta") > rowe.Item("realizadas") Then
                                        flowers.BackColor = Color.Red
                                    End If
                                End If
                                If flowers.Name.Contains("Aleado") And rowe.Item("material") = 2 Then
                                    flowers.Text = ""
                                    flowers.Text = rowe.Item("cuenta") & " / " & rowe.Item("realizadas")
                                    If rowe.Item("cuenta") <= rowe.Item("realizadas") Then
                                        flowers.BackColor = Color.Cyan
                                    ElseIf rowe.Item("cuenta") > rowe.Item("realizadas") Then
                                        flowers.BackColor = Color.Red
                                    End If
                                End If
                            End If
                        Next
                    End If
                End If
            Next
        Next
    End Sub

#End Region
    ''' <summary>
    ''' Rebuilds only the checkbox list in Panel1; the counts in GroupBox21 are filled by
    ''' calculo_marcadas_ensayadas.
    ''' </summary>
    Private Sub Button12_Click(sender As Object, e As EventArgs)
        desglose_linea()
    End Sub


End Class
