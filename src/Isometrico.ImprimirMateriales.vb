' Summarizes a piping project's fabrication progress per isometric and prepares data for two
' printouts and one cutting grid. dibujar_estado_proyecto fills DataGridView11 with union counts
' by build stage and material state. Button48 either goes through imprimir_orden_de_fabricacion,
' which loads the selected unions' assigned materials into tabla03, or loads a filtered material
' list into tabla03 itself. In both cases tabla03 and the form fields localizacion, isometrico and
' oficio are set before an Exportar is created. Each routine opens the shared cnx if it is closed
' and closes it when finished.
Imports MySqlConnector

Partial Public Class Isometrico
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set from the text of the checked radio button in Panel16 just before the fabrication order
    ''' is exported.
    ''' </summary>
    Public oficio As String
    'SELECCION EN ZONA DE TRABAJO
    Public localizacion As String

    'ASIGNACION

    Private Sub dibujar_estado_proyecto()

        ' Loads one summary row per isometric of the current _asunto into DataGridView11. cnx is
        ' opened here only so that it can be closed at the end, because the adapter below uses its
        ' own connection string.
        If cnx.isOpen = False Then
            cnx.abrirConexion()
        End If

        ' The inner query returns one row per union, with flag columns that hold the union id or
        ' NULL, and the outer query counts them per isometric. COUNT skips NULL, so each count is
        ' the number of unions whose flag is set. armados holds the id when either the weld date
        ' or the assembly date is set, so a welded union also counts as assembled. The three
        ' material buckets count only unions that are not yet welded. For example, with 10 unions,
        ' 4 welded, and of the 6 others 3 with both states 4, 1 with 2/3 and 1 with a state 1,
        ' sin_asignar = 10-4-3-1-1 = 1.
        Dim query As String

        ' Flujo de producción
        query = "SELECT
z.id_isometrico,
z.cod_isometrico,
COUNT(z.id_union) as total_uniones,
COUNT(z.armados) as armadas,
COUNT(z.soldados) as soldadas,
COUNT(z.id_union) - COUNT(z.armados) as pte_fabricar,
COUNT(z.id_union) - COUNT(z.soldados) as pte_soldar,
COUNT(if(z.soldados is null, z.mat_completos, null)) as mat_completos,
COUNT(if(z.soldados is null, z.prev_entrega, null)) as prev_entrega,
COUNT(if(z.soldados is null, z.pte_materiales, null)) as pte_materiales,
COUNT(z.id_union) - COUNT(z.soldados) - COUNT(if(z.soldados is null, z.mat_completos, null)) - COUNT(if(z.soldados is null, z.prev_entrega, null)) - COUNT(if(z.soldados is null, z.pte_materiales, null)) as sin_asignar
FROM
(SELECT
u.id_union,
i.id_isometrico,
i.cod_isometrico,
le1.id_estado as estado_mat1,
le2.id_estado as estado_mat2,
IF(IF(p.fecha_soldado IS NOT NULL,p.id_union, 0) > IF(p.fecha_armado is not null, p.id_union, 0), IF(p.fecha_soldado is not null, p.id_union, null), IF(p.fecha_armado is not null, p.id_union,null)) as armados,
IF(p.fecha_soldado is not null, p.id_union,null) as soldados,
if(le1.id_estado= 4 and le2.id_estado = 4, la.id_union, null) as mat_completos,
if((le1.id_estado = 2 and le2.id_estado = 2) or (le1.id_estado = 3 and le2.id_estado = 3) or (le1.id_estado = 2 and le2.id_estado = 3) or (le1.id_estado = 3 and le2.id_estado = 2) or (le1.id_estado = 2 and le2.id_estado = 4) or (le1.id_estado = 4 and le2.id_estado = 2), la.id_union, null) as prev_entrega,
if(le1.id_estado= 1 or le2.id_estado = 1, la.id_union, null) as pte_materiales
FROM
gstpr_iso_union as u
LEFT JOIN gstpr_iso_isometricos as i on i.id_isometrico=u.id_isometrico
LEFT JOIN gstpr_iso_produccion as p on p.id_union=u.id_union
LEFT JOIN gstpr_prod_list_asignacionmateriales AS la ON la.id_union=u.id_union
LEFT JOIN gstpr_prod_list_despiece AS d1 ON d1.id_despiece=la.id_material1
LEFT JOIN gstpr_prod_list_despiece AS d2 ON d2.id_despiece=la.id_material2
LEFT JOIN gstpr_prod_list_estadoselementos as le1 on le1.id_elemento=d1.id_elementos_lista and le1.id_estado=(select max(le1.id_estado) from gstpr_prod_list_estadoselementos as le1 WHERE le1.id_elemento=d1.id_elementos_lista)
LEFT JOIN gstpr_prod_list_estadoselementos as le2 on le2.id_elemento=d2.id_elementos_lista and le2.id_estado=(select max(le2.id_estado) from gstpr_prod_list_estadoselementos as le2 WHERE le2.id_elemento=d2.id_elementos_lista)
WHERE i.id_asunto= " & _asunto & " AND u.fecha_eliminar IS NULL
GROUP BY u.id_union) as z
GROUP BY z.id_isometrico"

        ' COMPSICION DEL ORIGEN DE DATOS
        ' FLUJO DE PRODUCCION
        Dim myData As New MySqlDataAdapter
        Dim source As New BindingSource

        ' The adapter is built from the connection string rather than cnx.conexion, so Fill opens
        ' and closes its own connection.
        Dim connString As String = cnx.conectionString
        Dim sqlQuery As String = query
        myData = New MySqlDataAdapter(sqlQuery, connString)

        Dim sqlTable As New DataTable

        Dim sqlC As MySqlCommandBuilder = New MySqlCommandBuilder(myData)
        'PASO 2 - Llenamos la tabla a partir de los datos del SELECT
        sqlTable.Reset()
        ' The invariant culture keeps number and date formatting on the table independent of the
        ' machine's regional settings.
        sqlTable.Locale = System.Globalization.CultureInfo.InvariantCulture
        myData.Fill(sqlTable)

        '23 - Llenamos la tabla a partir de los datos del SELECT
        source.DataSource = sqlTable
        ' Grid columns exist only after binding, and every name used below must match an alias in
        ' the outer SELECT.
        DataGridView11.DataSource = source

        DataGridView11.Columns("id_isometrico").Visible = False
        DataGridView11.Columns("cod_isometrico").ReadOnly = True
        DataGridView11.Columns("total_uniones").ReadOnly = True
        DataGridView11.Columns("armadas").ReadOnly = True
        DataGridView11.Columns("soldadas").ReadOnly = True
        DataGridView11.Columns("pte_fabricar").ReadOnly = True
        DataGridView11.Columns("pte_soldar").ReadOnly = True
        DataGridView11.Columns("mat_completos").ReadOnly = True
        DataGridView11.Columns("prev_entrega").ReadOnly = True
        DataGridView11.Columns("pte_materiales").ReadOnly = True
        DataGridView11.Columns("sin_asignar").ReadOnly = True


        DataGridView11.Columns("cod_isometrico").Width = 175
        DataGridView11.Columns("total_uniones").Width = 100
        DataGridView11.Columns("armadas").Width = 100
        DataGridView11.Columns("soldadas").Width = 100
        DataGridView11.Columns("pte_fabricar").Width = 100
        DataGridView11.Columns("pte_soldar").Width = 100
        DataGridView11.Columns("mat_completos").Width = 100
        DataGridView11.Columns("prev_entrega").Width = 100
        DataGridView11.Columns("pte_materiales").Width = 100
        DataGridView11.Columns("sin_asignar").Width = 100

        ' Users cannot add a blank row to this read-only summary.
        DataGridView11.AllowUserToAddRows = False

        cnx.cerrarConexion()

    End Sub

    ''' <summary>
    ''' With RadioButton44 checked, prints a fabrication order once a trade is chosen. Otherwise
    ''' builds a material list filtered by the three radio panels and exports it.
    ''' </summary>
    Private Sub Button48_Click(sender As Object, e As EventArgs) Handles Button48.Click

        'Seleccion de oficio en zonas de trabajo para filtrar 

        If RadioButton44.Checked Then

            If RadioButton49.Checked = False And RadioButton50.Checked = False Then

                MsgBox("seleccione Tubero o Soldador")

            Else

                imprimir_orden_de_fabricacion()

            End If

        Else
            Dim condicion_isometrico As String
            Dim condicion_estado As String
            Dim condicion_despiece As String
            Dim condicion_estado_despiece As String

            ' Each filter is taken from whichever radio button is checked in its panel. The text
            ' comparisons must match the captions exactly, accents included.
            Dim rbIsometrico As RadioButton = Panel14.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)
            If rbIsometrico.Text = "Isométrico" Then
                condicion_isometrico = " AND lm.id_isometrico = @id_isometrico"
            Else
                condicion_isometrico = "" 'Any selected value
            End If

            Dim rbEstado As RadioButton = Panel15.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)
            ' These state groups match the summary buckets: 1 pending, 2 or 3 expected delivery, 4
            ' received. The HAVING clause filters on the max_estado column of the inner query.
            If rbEstado.Text = "Solicitado" Then
                condicion_estado = " HAVING max_estado IN (1) "
            ElseIf rbEstado.Text = "Previsión de Entrega" Then
                condicion_estado = " HAVING max_estado IN (2, 3) "
            ElseIf rbEstado.Text = "Recepcionado" Then
                condicion_estado = " HAVING max_estado IN (4) "
            Else
                condicion_estado = "" 'Any selected value
            End If

            Dim rbDespiece As RadioButton = Panel17.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)
            If rbDespiece.Text = "Con despiece" Then
                condicion_despiece = " LEFT JOIN gstpr_prod_list_despiece as ld on ld.id_elementos_lista=le.id_elementos_lista AND pasa_a_despiece IS NULL "
                condicion_estado_despiece = ""
            Else
                condicion_despiece = ""
                condicion_estado_despiece = ""
            End If

            If cnx.isOpen = False Then
                cnx.abrirConexion()
            End If

            Dim squery As String
            ' The inner query groups the state rows by list element. Each GROUP_CONCAT turns rows
            ' of other states into '' so that only the dates of its own state remain. The outer
            ' query joins the assignments that use any cut piece of the element as material1 or
            ' material2 to show the codes of the unions it feeds.
            squery = "SELECT
z.id_isometrico,
z.cod_isometrico,
z.lista_materiales,
z.descripcion,
z.cantidad,
z.Solicitado,
z.Prev_entrega,
z.Completo,
u.cod_union,
u2.cod_union AS union2
FROM
(SELECT
i.id_isometrico,
i.cod_isometrico,
lm.lista_materiales,
le.id_elementos_lista,
lc.descripcion,
le.cantidad,
ll.id_estado,
(SELECT MAX(x.id_estado) as max_estado FROM gstpr_prod_list_estadoselementos as x WHERE x.id_elemento=le.id_elementos_lista) as max_estado,
GROUP_CONCAT(DISTINCT IF(ll.id_estado=1, IFNULL(ll.fecha,NULL), '')SEPARATOR '') AS Solicitado,
GROUP_CONCAT(DISTINCT IF(ll.id_estado=2 or ll.id_estado=3, IFNULL(ll.fecha,NULL), '')SEPARATOR '') AS Prev_entrega,
GROUP_CONCAT(DISTINCT IF(ll.id_estado=4, IFNULL(ll.fecha,NULL), '')SEPARATOR '') AS Completo
FROM gstpr_prod_list_estadoselementos as ll 
LEFT JOIN gstpr_prod_list_elementosdelalista as le on ll.id_elemento=le.id_elementos_lista
LEFT JOIN gstpr_prod_list_listademateriales as lm on lm.id_lista_mat=le.id_lista
LEFT JOIN gstpr_iso_isometricos as i on i.id_isometrico=lm.id_isometrico
LEFT JOIN gstpr_prod_list_material_cliente as lc on lc.id_material=le.id_material
WHERE lm.id_asunto= @id_asunto" & condicion_isometrico & " GROUP BY le.id_elementos_lista " & condicion_estado & ") as z
LEFT JOIN gstpr_prod_list_asignacionmateriales as lg on lg.id_material1 IN (SELECT d1.id_despiece FROM gstpr_prod_list_despiece as d1 WHERE d1.id_elementos_lista=z.id_elementos_lista)
LEFT JOIN gstpr_prod_list_asignacionmateriales as lg2 on lg2.id_material2 IN (SELECT d2.id_despiece FROM gstpr_prod_list_despiece as d2 WHERE d2.id_elementos_lista=z.id_elementos_lista)
LEFT JOIN gstpr_iso_union as u on u.id_union=lg.id_union
LEFT JOIN gstpr_iso_union as u2 on u2.id_union=lg2.id_union
GROUP BY z.id_elementos_lista"
            ' Both parameters are always added. @id_isometrico is only referenced when the
            ' isometric filter fragment was appended.
            Dim adapter01 As MySqlDataAdapter = New MySqlDataAdapter(squery, cnx.conexion)
            adapter01.SelectCommand.Parameters.AddWithValue("@id_asunto", ComboBox23.SelectedValue)
            adapter01.SelectCommand.Parameters.AddWithValue("@id_isometrico", ComboBox1.SelectedValue)
            ' Clearing first makes Fill replace the previous printout's rows instead of adding to
            ' them.
            tabla03.Clear()
            adapter01.Fill(tabla03)

            cnx.cerrarConexion()

            ' Exportar is created only after tabla03 holds the new rows and cnx is closed.
            Dim exp_01 As New Exportar(_asunto, _auth_id, id_cliente)
            exp_01.imprimir_lista_materiales()

        End If

    End Sub


    ''' <summary>
    ''' Loads the materials assigned to the checked unions of the chosen work zone into tabla03,
    ''' records location, isometric and trade, and exports the fabrication order. A zone radio
    ''' button in GroupBox10 must be checked first.
    ''' </summary>
    Private Sub imprimir_orden_de_fabricacion()

        Dim cont_oficio As Integer = 0

        ' cont_oficio becomes 1 if any radio button in GroupBox10 is checked.
        For Each rb As Control In GroupBox10.Controls
            If TypeOf rb Is RadioButton Then
                Dim rb2 As RadioButton = CType(rb, RadioButton)
                If rb2.Checked Then
                    cont_oficio = 1
                End If
            End If
        Next

        Dim id_zona As Integer

        If cont_oficio = 0 Then

            MsgBox("Seleccine entre FW, WS, GW para indicar la localizacion de las costuras a fabricar")
        Else

            rbutonUbicacion = GroupBox10.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)

            If cnx.isOpen = False Then
                cnx.abrirConexion()
            End If

            ' Looks up the zone id from the radio button's caption. The loop keeps the last row's
            ' value, and id_zona stays 0 when no union uses that zone.
            Dim query02 As String = "SELECT u.id_zona_trabajo FROM gstpr_iso_union AS u
LEFT JOIN gstpr_iso_zonas_trabajo as z ON z.id_zona_trabajo=u.id_zona_trabajo
WHERE z.zona_trabajo= '" & rbutonUbicacion.Text & "'"
            lect = cnx.consulta(query02)
            Do While lect.Read
                id_zona = lect.Item("id_zona_trabajo")
            Loop
            lect.Close()

            cnx.cerrarConexion()

            ' The zone selection is cleared once its id and caption are captured, because
            ' rbutonUbicacion still holds the chosen button.
            For Each rb As Control In GroupBox10.Controls
                If TypeOf rb Is RadioButton Then
                    Dim rb2 As RadioButton = CType(rb, RadioButton)
                    rb2.Checked = False
                End If
            Next

            'Recogemos las cazadas en el DataGridView

            Dim actualizar_item As New ArrayList

            Dim cadenaRuta As String = ""
            Dim id_union As Integer
            Dim cb As CheckBox

            ' Each union checkbox in Panel13 is named with the union id before the first
            ' underscore, so a name like "125_x" gives 125. Only boxes that are both checked and
            ' enabled are collected.
            For Each rb2 As Control In Panel13.Controls
                If TypeOf rb2 Is CheckBox Then
                    cb = rb2
                    Dim nombre02 As String = cb.Name

                    Dim palabras02() As String = nombre02.Split(New Char() {"_"c})

                    ' CInt throws if the part before the underscore is not numeric, so every
                    ' CheckBox in Panel13 must follow this naming.
                    id_union = CInt(palabras02(0))
                    If cb.Checked And cb.Enabled = True Then
                        actualizar_item.Add(id_union)
                    End If
                End If
            Next

            For Each c As Object In actualizar_item
                cadenaRuta = cadenaRuta & ", " & c
            Next

            ' The "-1" prefix keeps the IN list valid. Ids 12 and 15 give "-1, 12, 15", and no
            ' selection gives "-1".
            cadenaRuta = "-1" & cadenaRuta

            If cnx.isOpen = False Then
                cnx.abrirConexion()
            End If

            ' Returns one row per material assignment of the selected unions in the chosen zone,
            ' with both assigned pieces' descriptions, lengths, material types and schedules
            ' beside the union's own data.
            Dim query01 As String = "SELECT
i.id_isometrico,
i.cod_isometrico,
s.id_spool,
s.spool,
u.cod_union,
u.pulgadas_equivalentes,
t.tipo_union,
z.zona_trabajo,
d.diametro_pulgadas,
sc.`schedule`,
m.material,
lc1.descripcion AS material1,
lc2.descripcion AS material2,
dp1.largo AS largo1,
dp2.largo AS largo2,
m1.material AS t_material1,
m2.material  as t_material2,
sc1.`schedule` as schedule1,
sc2.`schedule` as schedule2,
dp1.id_despiece AS cod_1,
dp2.id_despiece AS cod_2
FROM gstpr_prod_list_asignacionmateriales as la
LEFT JOIN gstpr_prod_list_despiece as dp1 on dp1.id_despiece=la.id_material1
LEFT JOIN gstpr_prod_list_despiece as dp2 on dp2.id_despiece=la.id_material2
LEFT JOIN gstpr_prod_list_elementosdelalista as le1 on le1.id_elementos_lista=dp1.id_elementos_lista
LEFT JOIN gstpr_prod_list_elementosdelalista as le2 on le2.id_elementos_lista=dp2.id_elementos_lista
LEFT JOIN gstpr_prod_list_material_cliente as lc1 on lc1.id_material=le1.id_material
LEFT JOIN gstpr_prod_list_material_cliente as lc2 on lc2.id_material=le2.id_material
LEFT JOIN gstpr_iso_union as u on u.id_union=la.id_union
LEFT JOIN gstpr_iso_spool as s on s.id_spool=u.spool
LEFT JOIN gstpr_iso_isometricos as i on i.id_isometrico=u.id_isometrico
LEFT JOIN gstpr_iso_tipo_union as t on t.id_tipo_union=u.id_tipo_union
LEFT JOIN gstpr_iso_diametros as d on d.id_diametro=u.id_diametro
LEFT JOIN gstpr_iso_material as m on m.id_material=u.id_material
LEFT JOIN gstpr_iso_material as m1 on m1.id_material=lc1.id_tipo_material
LEFT JOIN gstpr_iso_material as m2 on m2.id_material=lc2.id_tipo_material
LEFT JOIN gstpr_iso_schedule as sc on sc.id_schedule=u.id_schedule
LEFT JOIN gstpr_iso_schedule as sc1 on sc1.id_schedule=lc1.id_schedule
LEFT JOIN gstpr_iso_schedule as sc2 on sc2.id_schedule=lc2.id_schedule
LEFT JOIN gstpr_iso_zonas_trabajo as z on z.id_zona_trabajo=u.id_zona_trabajo
WHERE la.id_union IN (" & cadenaRuta & ") AND u.id_zona_trabajo = " & id_zona

            Dim adapter01 As MySqlDataAdapter = New MySqlDataAdapter(query01, cnx.conexion)
            tabla03.Clear()
            adapter01.Fill(tabla03)

            ' The trade for the printout is the checked radio button in Panel16.
            Dim t As RadioButton = Panel16.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)

            'colocaremos la ubicacion seleccionada
            localizacion = rbutonUbicacion.Text
            'tambien, aprovechamos capturar el isometrico
            isometrico = ComboBox1.Text
            oficio = t.Text
            cnx.cerrarConexion()
            ' activar_ubicacion is reset to 0 before Exportar is created.
            activar_ubicacion = 0
            Dim exporta As New Exportar(_asunto, _auth_id, id_cliente)

            exporta.imprimir_orden_de_fabricacion()

        End If

    End Sub

    ''' <summary>
    ''' Re-runs the RadioButton45 handler with RadioButton47 as sender when the checked GroupBox42
    ''' option is "Despiece", and with RadioButton46 otherwise.
    ''' </summary>
    Private Sub ComboBox44_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox44.SelectedIndexChanged
        Dim t As RadioButton = GroupBox42.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)
        If t.Text = "Despiece" Then
            RadioButton45_CheckedChanged(RadioButton47, New EventArgs)
        Else
            RadioButton45_CheckedChanged(RadioButton46, New EventArgs)
        End If

    End Sub

    Private Sub Label198_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Fills the detail labels and quantity for the material picked in ComboBox45. When
    ''' RadioButton47 is checked, it also lists that element's cut pieces that still have units
    ''' available.
    ''' </summary>
    Private Sub ComboBox45_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox45.SelectedIndexChanged

        GroupBox41.Text = "Despiece"
        Button57.Enabled = True
        Button61.Enabled = True
        Button62.Enabled = True
        Dim condiciones As String = Nothing

        ' RadioButton46 or RadioButton47 filters by list element and RadioButton45 by client
        ' material. IIf evaluates both branches and uses the combo value only when the stored code
        ' is 0. If none is checked, condiciones stays Nothing and the query has no WHERE.
        If RadioButton47.Checked = True Or RadioButton46.Checked = True Then
            'Porque aun no se ha seleccionado el ID del material
            condiciones = "WHERE el.id_elementos_lista = " & IIf(codigo_elemento_listado_materiales = 0, ComboBox45.SelectedValue, codigo_elemento_listado_materiales)
        ElseIf RadioButton45.Checked = True Then
            condiciones = "WHERE l.id_material = " & IIf(codigo_material = 0, ComboBox45.SelectedValue, codigo_material)
        End If

        If cnx.isOpen = False Then
            cnx.abrirConexion()
        End If

        Dim query02 As String = "SELECT 
el.*,
l.estandar,
l.id_unidad_medida
FROM gstpr_prod_list_material_cliente AS l
LEFT JOIN gstpr_prod_list_elementosdelalista as el ON el.id_material=l.id_material " & condiciones
        lect = cnx.consulta(query02)
        ' With several matching rows, the labels, quantity and colada end up showing the last row
        ' read.
        Do While lect.Read
            Label203.Text = lect.Item("estandar") & " " & lect.Item("id_unidad_medida")
            Label193.Text = lect.Item("id_unidad_medida")
            NumericUpDown7.Value = lect.Item("cantidad")
            ComboBox50.SelectedValue = lect.Item("colada")
        Loop
        lect.Close()

        cnx.cerrarConexion()

        If RadioButton47.Checked = True Then

            If cnx.isOpen = False Then
                cnx.abrirConexion()
            End If

            ' Pz_Disp is the piece quantity minus the assignments that use the piece as material1.
            ' For example, cantidad 5 with 2 such assignments gives 3. Rows with nothing left are
            ' dropped by HAVING. Pieces already passed on or marked as a remainder are excluded.
            Dim query_desp As String = "SELECT
format(d.cantidad-(SELECT COUNT(a1.id_material1) from gstpr_prod_list_asignacionmateriales as a1 where a1.id_material1=d.id_despiece),'#.###') AS Pz_Disp,
d.largo AS Estandar,
'' AS Nueva_pieza,
'' AS largo,
d.id_despiece AS id_despiece
FROM gstpr_prod_list_despiece as d 
WHERE d.pasa_a_despiece IS NULL AND d.id_resto IS NULL AND d.id_elementos_lista= @id_elementos_lista HAVING Pz_Disp>0"
            Dim connString As String = cnx.conectionString
            Dim sqlQuery As String = query_desp

            Dim daDesp As New MySqlDataAdapter
            Dim sourceDesp As New BindingSource

            daDesp = New MySqlDataAdapter(sqlQuery, connString)
            ' The element id follows the same fallback as the header query: the stored code, or
            ' the combo value when that code is 0.
            daDesp.SelectCommand.Parameters.AddWithValue("@id_elementos_lista", IIf(codigo_elemento_listado_materiales = 0, ComboBox45.SelectedValue, codigo_elemento_listado_materiales))

            Dim sqlCDesp As MySqlCommandBuilder = New MySqlCommandBuilder(daDesp)

            Dim sqlTableDesp As New DataTable

            'PASO 2 - Llenamos la tabla a partir de los datos del SELECT
            sqlTableDesp.Reset()
            sqlTableDesp.Locale = System.Globalization.CultureInfo.InvariantCulture
            daDesp.Fill(sqlTableDesp)

            '23 - Llenamos la tabla a partir de los datos del SELECT
            sourceDesp.DataSource = sqlTableDesp
            DataGridView12.DataSource = sourceDesp

            ' id_despiece stays in the bound table so that a row can be traced back to its piece
            ' while the column is hidden.
            DataGridView12.Columns("id_despiece").Visible = False
            DataGridView12.Columns("Pz_Disp").ReadOnly = True
            DataGridView12.Columns("Estandar").ReadOnly = True
            ' Nueva_pieza and largo start empty and are the only columns the user can edit, for
            ' entering a new piece and its length.
            DataGridView12.Columns("Nueva_pieza").ReadOnly = False
            DataGridView12.Columns("largo").ReadOnly = False
            DataGridView12.Columns("Pz_Disp").Width = 60
            DataGridView12.Columns("Estandar").Width = 70
            DataGridView12.Columns("Nueva_pieza").Width = 60
            DataGridView12.Columns("largo").Width = 70
            'Formateamos las columnas
            DataGridView12.Columns("id_despiece").DefaultCellStyle.Format = "N"
            DataGridView12.Columns("Pz_Disp").DefaultCellStyle.Format = "N3"
            DataGridView12.Columns("Estandar").DefaultCellStyle.Format = "N3"
            DataGridView12.Columns("Nueva_pieza").DefaultCellStyle.Format = "N3"
            DataGridView12.Columns("largo").DefaultCellStyle.Format = "N3"

            ' Blank rows cannot be added, so the grid only contains pieces returned by the query.
            DataGridView12.AllowUserToAddRows = False

            cnx.cerrarConexion()

        End If

    End Sub

End Class
