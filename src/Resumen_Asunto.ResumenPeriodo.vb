' Builds a per-period (year and month) summary for the selected matter on TabPage3. It clears the
' previously generated grid and writes fixed header labels, then runs two nested-aggregate MySQL
' queries that share one WHERE fragment, chosen from t_consulta and bound to id_asunto_. The first
' query fills tabla01 with per-period work-order counts, certified amounts and hours for the
' period, count, total and HR columns. The second fills tabla02 with the same periods split by
' client activity-type groups for the middle columns. Both loops place row k at the same vertical
' offset, so the grid lines up only while both queries return the same periods in the same order.
Imports MySqlConnector


Partial Public Class Resumen_Asunto
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Requires TextBox11 to hold a number that Decimal.Parse accepts in the current culture;
    ''' otherwise it throws before any control is cleared or created.
    ''' </summary>
    Private Sub resumen_periodo_t_actividad()

        Dim c As New Conexion()
        Dim condicion As String
        Dim sql As String
        ' Hourly rate that turns client hours into money whenever t_consulta is not 1.
        Dim hcl As Decimal = Decimal.Parse(TextBox11.Text)


        ' The fragment is appended inside the innermost subquery of both queries, so both are
        ' filtered identically. With 1, a notice qualifies when it has a live certificate line for
        ' the matter, whatever its own id_asunto. With 2 or 3, the notice's own id_asunto decides.
        If t_consulta = 1 Then
            condicion = " WHERE n.fecha_eliminacion IS NULL AND n.fecha_fin IS NOT NULL AND n.certificacion IS NOT NULL AND n.id_not IN (" &
            "SELECT
c.id_not FROM gstpr_prod_certificado AS c
WHERE c.fecha_eliminacion IS NULL AND c.asunto= @id_asunto)"
        ElseIf t_consulta = 2 Then
            ' Finished notices that carry no certification.
            condicion = " WHERE n.fecha_eliminacion IS NULL AND n.fecha_fin IS NOT NULL AND n.certificacion IS NULL AND n.id_asunto= @id_asunto"
        ElseIf t_consulta = 3 Then
            ' Notices still open, whether or not they are certified.
            condicion = " WHERE n.fecha_eliminacion IS NULL AND n.fecha_fin IS NULL AND n.id_asunto= @id_asunto"
        End If

        ' Disposing a control removes it from the collection, so the loop runs from the last index
        ' down; going upward would shift the remaining items and skip every other one.
        For k As Integer = Panel2.Controls.Count - 1 To 0 Step -1
            Panel2.Controls(k).Dispose()
        Next
        Panel2.Controls.Clear()

        ' Removes the header labels a previous call created, but not Label4. The reverse loop
        ' keeps indices valid while Dispose shrinks the collection.
        For k As Integer = TabPage3.Controls.Count - 1 To 0 Step -1        'Recorremos todos los controles del formulario que sean Labels para eliminarlos
            If TypeOf TabPage3.Controls(k) Is Label AndAlso TabPage3.Controls(k) IsNot Label4 Then
                TabPage3.Controls(k).Dispose()
            End If
        Next
        'Creamos los NOMBRES de columnas: Label
        Dim periodo As New Label
        ' Headers sit on TabPage3 at y = 54, while the value boxes go into Panel2. Each header's X
        ' is 5 pixels to the right of the boxes it titles, for example 210 over 205.
        periodo.Name = "periodo"
        periodo.Text = "PERIODO"
        periodo.Location = New Point(6, 54)
        periodo.Visible = True
        periodo.AutoSize = True
        TabPage3.Controls.Add(periodo)
        Dim total_not As New Label
        total_not.Name = "total_not"
        total_not.Text = "OT's"
        total_not.Location = New Point(90, 54)
        total_not.Visible = True
        total_not.AutoSize = True
        TabPage3.Controls.Add(total_not)
        Dim importe As New Label
        importe.Name = "importe"
        importe.Text = "Total €"
        importe.Location = New Point(150, 54)
        importe.Visible = True
        importe.AutoSize = True
        TabPage3.Controls.Add(importe)

        Dim ord As New Label
        ord.Name = "Ordinario_(R-M)"
        ord.Text = "Ordinario (R-M)"
        ord.Location = New Point(210, 54)
        ord.Visible = True
        ord.AutoSize = True
        TabPage3.Controls.Add(ord)
        Dim sv As New Label
        sv.Name = "Servicios_(SV)"
        sv.Text = "Servicios (SV)"
        sv.Location = New Point(295, 54)
        sv.Visible = True
        sv.AutoSize = True
        TabPage3.Controls.Add(sv)
        Dim aux As New Label
        aux.Name = "Auxilios_(1O-1I)"
        aux.Text = "Auxilios (1O-1I)"
        aux.Location = New Point(380, 54)
        aux.Visible = True
        aux.AutoSize = True
        TabPage3.Controls.Add(aux)
        Dim bar As New Label
        bar.Name = "Paradas_(P-D)"
        bar.Text = "Paradas (P-D)"
        bar.Location = New Point(465, 54)
        bar.Visible = True
        bar.AutoSize = True
        TabPage3.Controls.Add(bar)
        Dim bb As New Label
        bb.Name = "Grandes Rep_(BB)"
        bb.Text = "Grandes Rep. (BB)"
        bb.Location = New Point(550, 54)
        bb.Visible = True
        bb.AutoSize = True
        TabPage3.Controls.Add(bb)
        Dim s6 As New Label
        s6.Name = "Siniestros_(6S)"
        s6.Text = "Siniestros (6S)"
        s6.Location = New Point(635, 54)
        s6.Visible = True
        s6.AutoSize = True
        TabPage3.Controls.Add(s6)
        Dim i1 As New Label
        i1.Name = "Inversiones_(I)"
        i1.Text = "Inversiones (I)"
        i1.Location = New Point(720, 54)
        i1.Visible = True
        i1.AutoSize = True
        TabPage3.Controls.Add(i1)
        Dim p As New Label
        p.Name = "Total_parciales"
        p.Text = "Total Parciales"
        p.Location = New Point(805, 54)
        p.Visible = True
        p.AutoSize = True
        TabPage3.Controls.Add(p)
        Dim hr As New Label
        hr.Name = "HR"
        hr.Text = "HR"
        hr.Location = New Point(890, 54)
        hr.Visible = True
        hr.AutoSize = True
        TabPage3.Controls.Add(hr)
        ' The connection is opened here and closed in the Finally after the fill.
        If Not (c.isOpen()) Then
            c.abrirConexion()
        End If
        ' The query aggregates in stages to keep joins from multiplying amounts. x sums
        ' certificate quantities per notice and price line. z multiplies them by unit price into
        ' one certified amount per notice. Only then is production joined, and grouping again per
        ' notice keeps certificado a single value per notice. y finally groups per period. The
        ' outer ORDER BY is numeric on year and month, because the unpadded PERIODO string would
        ' sort month 10 before month 2.
        sql = "SELECT
y.PERIODO,
COUNT(DISTINCT y.id_not) AS Total_OT,
sum(y.certificado) AS certificado,
sum(y.hcl) as hcl,
sum(y.hr) as hr
FROM
(SELECT
z.PERIODO,
z._AÑO,
z._MES,
z.certificado,
z.id_not,
sum(IF(p.grabar_cliente='S' AND p.id_tipohora IN (1,2,3,4,5,6,9,16,17), p.hcl, Null)) as hcl,
sum(IF(p.id_tipohora IN (1,2,3,4,5,6,9,16,17), p.hr, NULL)) as hr
FROM
(SELECT
	x.PERIODO,
	x._AÑO,
	x._MES,
	x.id_not,
	SUM(x.cantidad*x.precio_unitario) AS certificado
FROM
(SELECT
YEAR(n.fecha) AS _AÑO,
MONTH(n.fecha) AS _MES,
CONCAT(YEAR(n.fecha), '-', MONTH(n.fecha)) as PERIODO,
COUNT(n.id_not) AS total_ot,
n.id_not,
SUM(c1.cantidad) AS cantidad,
p1.precio_unitario
FROM
gstpr_prod_not AS n
LEFT JOIN gstpr_prod_certificado AS c1 ON c1.id_not=n.id_not AND c1.fecha_eliminacion IS NULL
LEFT JOIN gstpr_prod_preciario AS p1 ON p1.id_preciario=c1.linea AND c1.asunto= @id_asunto" & condicion & " 
GROUP BY n.id_not, p1.id_preciario) AS x
GROUP BY x.PERIODO, x.id_not ORDER BY x._AÑO, x._MES) as z
LEFT JOIN gstpr_prod_produccion AS p ON p.id_not=z.id_not AND p.fecha_elimina IS NULL
GROUP BY z.PERIODO, z.id_not ORDER BY z._AÑO, z._MES) as y
GROUP BY y.PERIODO ORDER BY y._AÑO, y._MES"

        ' The matter id is bound as a parameter; only the WHERE fragment is concatenated into the
        ' text.
        Dim da As New MySqlDataAdapter(sql, c.conexion)
        da.SelectCommand.Parameters.AddWithValue("@id_asunto", id_asunto_)
        ' Fill appends to existing rows, so the table is emptied first to avoid repeating periods
        ' from an earlier call.
        tabla01.Clear()
        Try
            da.Fill(tabla01)
        Finally
            ' Closes the connection whether or not the fill throws.
            c.cerrarConexion()
        End Try

        ' y is the top pixel of the current row, stepping 26. z only drives the row colour.
        Dim y As Integer = 3
        Dim z As Integer = 2

        For Each i In tabla01.Rows
            Dim Ptb_periodo As New TextBox
            Ptb_periodo.Name = "periodo_" & i("PERIODO")
            Ptb_periodo.Text = i("PERIODO")
            Ptb_periodo.Height = 20
            Ptb_periodo.Width = 65
            Ptb_periodo.Location = New Point(3, y)
            Ptb_periodo.Visible = True
            Ptb_periodo.ReadOnly = True
            Ptb_periodo.TextAlign = HorizontalAlignment.Left
            ' z starts at 2, so the first row is Aquamarine and the rows then alternate with
            ' White.
            If (z Mod 2) = 0 Then
                Ptb_periodo.BackColor = Color.Aquamarine
            Else
                Ptb_periodo.BackColor = Color.White
            End If
            Panel2.Controls.Add(Ptb_periodo)
            Dim Ptb_cuenta As New TextBox
            Ptb_cuenta.Name = "cuenta_" & i("Total_OT")
            Ptb_cuenta.Text = i("Total_OT")
            Ptb_cuenta.Height = 20
            Ptb_cuenta.Width = 40
            Ptb_cuenta.Location = New Point(75, y)
            Ptb_cuenta.Visible = True
            Ptb_cuenta.ReadOnly = True
            Ptb_cuenta.TextAlign = HorizontalAlignment.Center
            If (z Mod 2) = 0 Then
                Ptb_cuenta.BackColor = Color.Aquamarine
            Else
                Ptb_cuenta.BackColor = Color.White
            End If
            Panel2.Controls.Add(Ptb_cuenta)
            Dim Ptb_importe As New TextBox
            Ptb_importe.Name = "importe_" & i("certificado")
            ' IIf evaluates both arms, so the hours arm is computed even when t_consulta is 1, and
            ' its DBNull guard is needed in every mode. Example: with t_consulta 2, hcl 12.5 and a
            ' rate of 30, it shows 375.00 €. "N" adds culture group separators and two decimals.
            Ptb_importe.Text = Format(Decimal.Parse(IIf(t_consulta <> 1, If(IsDBNull(i("hcl")), 0, i("hcl")) * hcl, i("certificado"))), "N") & " €"
            Ptb_importe.Height = 20
            Ptb_importe.Width = 75
            Ptb_importe.Location = New Point(125, y)
            Ptb_importe.Visible = True
            Ptb_importe.ReadOnly = True
            Ptb_importe.TextAlign = HorizontalAlignment.Right
            If (z Mod 2) = 0 Then
                Ptb_importe.BackColor = Color.Aquamarine
            Else
                Ptb_importe.BackColor = Color.White
            End If
            Panel2.Controls.Add(Ptb_importe)

            Dim Ptb_hr As New TextBox
            Ptb_hr.Name = "HR"
            ' The hr sum is NULL when a period has no qualifying production hours; that case shows
            ' 0.00.
            Ptb_hr.Text = Format(Decimal.Parse(If(IsDBNull(i("hr")), 0, i("hr"))), "N")
            Ptb_hr.Height = 20
            Ptb_hr.Width = 50
            Ptb_hr.Location = New Point(885, y)
            Ptb_hr.Visible = True
            Ptb_hr.ReadOnly = True
            Ptb_hr.TextAlign = HorizontalAlignment.Right
            If (z Mod 2) = 0 Then
                Ptb_hr.BackColor = Color.Aquamarine
            Else
                Ptb_hr.BackColor = Color.White
            End If
            Panel2.Controls.Add(Ptb_hr)
            ' Advance colour parity and the vertical position for the next period.
            z = z + 1
            y = y + 26
        Next

        ' The previous Finally closed the connection, so it has to be reopened before the second
        ' fill.
        If Not (c.isOpen()) Then
            c.abrirConexion()
        End If
        ' Same staged aggregation as the first query, plus the notice's client activity type,
        ' which is pivoted into seven fixed groups for both amounts and client hours. The hour
        ' pivots return 0 instead of NULL when a condition fails, so hour sums with no matching
        ' rows are 0. Activity types outside the seven lists fall into no column. The outer level
        ' adds the seven groups into the two partial totals.
        sql = "SELECT
u.*,
(u.`Ordinario (R-M)` + u.`Servicios (SV)` + u.`Auxilios (1O-1I)` + u.`Paradas (P-D)` + u.`Grandes Reparaciones (BB)` + u.`Siniestros (6S)` + u.`Inversiones (I)`) as Suma_parciales,
(u.`hcl Ordinario (R-M)` + u.`hcl Servicios (SV)` + u.`hcl Auxilios (1O-1I)` + u.`hcl Paradas (P-D)` + u.`hcl Grandes Reparaciones (BB)` + u.`hcl Siniestros (6S)` + u.`hcl Inversiones (I)`) as hcl_Suma_parciales
FROM
(SELECT
y.PERIODO,
COUNT(DISTINCT y.id_not) AS Total_ot,
sum(y.`Ordinario (R-M)`) AS `Ordinario (R-M)`,
sum(y.`Servicios (SV)`) AS `Servicios (SV)`,
sum(y.`Auxilios (1O-1I)`) AS `Auxilios (1O-1I)`,
sum(y.`Paradas (P-D)`) AS `Paradas (P-D)`,
sum(y.`Grandes Reparaciones (BB)`) AS `Grandes Reparaciones (BB)`,
sum(y.`Siniestros (6S)`) AS `Siniestros (6S)`,
sum(y.`Inversiones (I)`) AS `Inversiones (I)`,
SUM(y.`hcl Ordinario (R-M)`) AS `hcl Ordinario (R-M)`,
SUM(y.`hcl Servicios (SV)`) AS `hcl Servicios (SV)`,
SUM(y.`hcl Auxilios (1O-1I)`) AS `hcl Auxilios (1O-1I)`,
SUM(y.`hcl Paradas (P-D)`) AS `hcl Paradas (P-D)`,
SUM(y.`hcl Grandes Reparaciones (BB)`) AS `hcl Grandes Reparaciones (BB)`,
SUM(y.`hcl Siniestros (6S)`) AS `hcl Siniestros (6S)`,
SUM(y.`hcl Inversiones (I)`) AS `hcl Inversiones (I)`
FROM
(SELECT
z.PERIODO,
z._AÑO,
z._MES,
z.id_not,
z.`Ordinario (R-M)`,
z.`Servicios (SV)`,
z.`Auxilios (1O-1I)`,
z.`Paradas (P-D)`,
z.`Grandes Reparaciones (BB)`,
z.`Siniestros (6S)`,
z.`Inversiones (I)`,
SUM(IF((z.t_act=2 or z.t_act=7 or z.t_act=4 or z.t_act=14 or z.t_act=12 or z.t_act=20) AND p.grabar_cliente='S' AND p.id_tipohora IN (1,2,3,4,5,6,9,16,17), p.hcl, 0)) AS `hcl Ordinario (R-M)`,
SUM(IF(z.t_act=8 AND p.grabar_cliente='S' AND p.id_tipohora IN (1,2,3,4,5,6,9,16,17), p.hcl, 0)) AS `hcl Servicios (SV)`,
SUM(IF((z.t_act=3 or z.t_act=11) AND p.grabar_cliente='S' AND p.id_tipohora IN (1,2,3,4,5,6,9,16,17), p.hcl, 0)) AS `hcl Auxilios (1O-1I)`,
SUM(IF((z.t_act=5 or z.t_act=6 or z.t_act=9 or z.t_act=15 or z.t_act=16 or z.t_act=19 or z.t_act=21 or z.t_act=22 or z.t_act=23 or z.t_act=24 or z.t_act=25) AND p.grabar_cliente='S' AND p.id_tipohora IN (1,2,3,4,5,6,9,16,17), p.hcl, 0)) AS `hcl Paradas (P-D)`,
SUM(IF(z.t_act=1 AND p.grabar_cliente='S' AND p.id_tipohora IN (1,2,3,4,5,6,9,16,17), p.hcl, 0)) AS `hcl Grandes Reparaciones (BB)`,
SUM(IF(z.t_act=17 AND p.grabar_cliente='S' AND p.id_tipohora IN (1,2,3,4,5,6,9,16,17), p.hcl, 0)) AS `hcl Siniestros (6S)`,
SUM(IF(z.t_act=13 AND p.grabar_cliente='S' AND p.id_tipohora IN (1,2,3,4,5,6,9,16,17), p.hcl, 0)) AS `hcl Inversiones (I)`
FROM
(SELECT
x.PERIODO,
x._AÑO,
x._MES,
x.id_not,
x.t_act,
SUM(IF(x.t_act=2 or x.t_act=7 or x.t_act=4 or x.t_act=14 or x.t_act=12 or x.t_act=20, x.cantidad*x.precio_unitario, 0)) AS `Ordinario (R-M)`,
SUM(IF(x.t_act=8, x.cantidad*x.precio_unitario, 0)) AS `Servicios (SV)`,
SUM(IF(x.t_act=3 or x.t_act=11, x.cantidad*x.precio_unitario, 0)) AS `Auxilios (1O-1I)`,
SUM(IF(x.t_act=5 or x.t_act=6 or x.t_act=9 or x.t_act=15 or x.t_act=16 or x.t_act=19 or x.t_act=21 or x.t_act=22 or x.t_act=23 or x.t_act=24 or x.t_act=25, x.cantidad*x.precio_unitario, 0)) AS `Paradas (P-D)`,
SUM(IF(x.t_act=1, x.cantidad*x.precio_unitario, 0)) AS `Grandes Reparaciones (BB)`,
SUM(IF(x.t_act=17, x.cantidad*x.precio_unitario, 0)) AS `Siniestros (6S)`,
SUM(IF(x.t_act=13, x.cantidad*x.precio_unitario, 0)) AS `Inversiones (I)`
FROM
(SELECT
YEAR(n.fecha) AS _AÑO,
MONTH(n.fecha) AS _MES,
CONCAT(YEAR(n.fecha), '-', MONTH(n.fecha)) as PERIODO,
COUNT(n.id_not) AS total_ot,
n.id_not,
SUM(c1.cantidad) AS cantidad,
p1.precio_unitario,
ta.id_tipo_actividad_cliente AS t_act
FROM
gstpr_prod_not AS n
LEFT JOIN gstpr_prod_certificado AS c1 ON c1.id_not=n.id_not AND c1.fecha_eliminacion IS NULL 
LEFT JOIN gstpr_prod_preciario AS p1 ON p1.id_preciario=c1.linea AND c1.asunto= @id_asunto
LEFT JOIN gstpr_prod_tipo_actividad_cliente as ta ON ta.id_tipo_actividad_cliente=n.tipo_actividad
" & condicion & "
GROUP BY n.id_not, p1.id_preciario) AS x
GROUP BY x.PERIODO, x.id_not ORDER BY x._AÑO, x._MES) AS z
LEFT JOIN gstpr_prod_produccion AS p ON p.id_not=z.id_not AND p.fecha_elimina IS NULL
GROUP BY z.PERIODO, z.id_not ORDER BY z._AÑO, z._MES) as y
GROUP BY y.PERIODO ORDER BY y._AÑO, y._MES) as u
"


        ' Same parameter binding and fill pattern as the first query, this time into tabla02.
        Dim DataAdapter As New MySqlDataAdapter(sql, c.conexion)
        DataAdapter.SelectCommand.Parameters.AddWithValue("@id_asunto", id_asunto_)
        ' Emptied first so a repeat call does not append rows after the previous ones.
        tabla02.Clear()
        Try
            DataAdapter.Fill(tabla02)
        Finally
            c.cerrarConexion()
        End Try

        ' w and x restart at the first loop's values, so period k of this table lands beside
        ' period k of tabla01. Only the shared filter and ordering keep the two tables aligned.
        Dim w As Integer = 3
        Dim x As Integer = 2

        For Each r In tabla02.Rows
            'Ordinario_(R-M)
            Dim Ptb_ord As New TextBox
            Ptb_ord.Name = "Ordinario_(R-M)"
            ' Amount for activity types 2, 4, 7, 12, 14 and 20. Outside certified mode it is
            ' client hours times the rate; in certified mode it is the summed certified value.
            Ptb_ord.Text = Format(Decimal.Parse(IIf(t_consulta <> 1, If(IsDBNull(r("hcl Ordinario (R-M)")), 0, r("hcl Ordinario (R-M)")) * hcl, r("Ordinario (R-M)"))), "N") & " €"
            Ptb_ord.Height = 20
            Ptb_ord.Width = 75
            Ptb_ord.Location = New Point(205, w)
            Ptb_ord.Visible = True
            Ptb_ord.ReadOnly = True
            Ptb_ord.TextAlign = HorizontalAlignment.Right
            If (x Mod 2) = 0 Then
                Ptb_ord.BackColor = Color.Aquamarine
            Else
                Ptb_ord.BackColor = Color.White
            End If
            Panel2.Controls.Add(Ptb_ord)
            'Servicios(Sv)
            Dim Ptb_SV As New TextBox
            Ptb_SV.Name = "Servicios_(SV)"
            Ptb_SV.Text = Format(Decimal.Parse(IIf(t_consulta <> 1, If(IsDBNull(r("hcl Servicios (SV)")), 0, r("hcl Servicios (SV)")) * hcl, r("Servicios (SV)"))), "N") & " €"
            Ptb_SV.Height = 20
            Ptb_SV.Width = 75
            Ptb_SV.Location = New Point(290, w)
            Ptb_SV.Visible = True
            Ptb_SV.ReadOnly = True
            Ptb_SV.TextAlign = HorizontalAlignment.Right
            If (x Mod 2) = 0 Then
                Ptb_SV.BackColor = Color.Aquamarine
            Else
                Ptb_SV.BackColor = Color.White
            End If
            Panel2.Controls.Add(Ptb_SV)

            'Auxilios_(1O-1I)
            Dim Ptb_AUX As New TextBox
            Ptb_AUX.Name = "Auxilios_(1O-1I)"
            ' Here the rate multiplies inside the non-null branch. Since the null case yields 0
            ' either way, the result equals that of the other columns.
            Ptb_AUX.Text = Format(Decimal.Parse(IIf(t_consulta <> 1, If(IsDBNull(r("hcl Auxilios (1O-1I)")), 0, r("hcl Auxilios (1O-1I)") * hcl), r("Auxilios (1O-1I)"))), "N") & " €"
            Ptb_AUX.Height = 20
            Ptb_AUX.Width = 75
            Ptb_AUX.Location = New Point(375, w)
            Ptb_AUX.Visible = True
            Ptb_AUX.ReadOnly = True
            Ptb_AUX.TextAlign = HorizontalAlignment.Right
            If (x Mod 2) = 0 Then
                Ptb_AUX.BackColor = Color.Aquamarine
            Else
                Ptb_AUX.BackColor = Color.White
            End If
            Panel2.Controls.Add(Ptb_AUX)

            'Paradas_(P-D)
            Dim Ptb_BAR As New TextBox
            Ptb_BAR.Name = "Paradas_(P-D)"
            ' Paradas covers the largest list of types: 5, 6, 9, 15, 16, 19 and 21 to 25.
            Ptb_BAR.Text = Format(Decimal.Parse(IIf(t_consulta <> 1, If(IsDBNull(r("hcl Paradas (P-D)")), 0, r("hcl Paradas (P-D)") * hcl), r("Paradas (P-D)"))), "N") & " €"
            Ptb_BAR.Height = 20
            Ptb_BAR.Width = 75
            Ptb_BAR.Location = New Point(460, w)
            Ptb_BAR.Visible = True
            Ptb_BAR.ReadOnly = True
            Ptb_BAR.TextAlign = HorizontalAlignment.Right
            If (x Mod 2) = 0 Then
                Ptb_BAR.BackColor = Color.Aquamarine
            Else
                Ptb_BAR.BackColor = Color.White
            End If
            Panel2.Controls.Add(Ptb_BAR)

            'Grandes_Reparaciones_(BB)
            Dim Ptb_BB As New TextBox
            Ptb_BB.Name = "Grandes_Reparaciones_(BB)"
            Ptb_BB.Text = Format(Decimal.Parse(IIf(t_consulta <> 1, If(IsDBNull(r("hcl Grandes Reparaciones (BB)")), 0, r("hcl Grandes Reparaciones (BB)") * hcl), r("Grandes Reparaciones (BB)"))), "N") & " €"
            Ptb_BB.Height = 20
            Ptb_BB.Width = 75
            Ptb_BB.Location = New Point(545, w)
            Ptb_BB.Visible = True
            Ptb_BB.ReadOnly = True
            Ptb_BB.TextAlign = HorizontalAlignment.Right
            If (x Mod 2) = 0 Then
                Ptb_BB.BackColor = Color.Aquamarine
            Else
                Ptb_BB.BackColor = Color.White
            End If
            Panel2.Controls.Add(Ptb_BB)

            'Siniestros_(6S)
            Dim Ptb_6S As New TextBox
            Ptb_6S.Name = "Siniestros_(6S)"
            Ptb_6S.Text = Format(Decimal.Parse(IIf(t_consulta <> 1, If(IsDBNull(r("hcl Siniestros (6S)")), 0, r("hcl Siniestros (6S)") * hcl), r("Siniestros (6S)"))), "N") & " €"
            Ptb_6S.Height = 20
            Ptb_6S.Width = 75
            Ptb_6S.Location = New Point(630, w)
            Ptb_6S.Visible = True
            Ptb_6S.ReadOnly = True
            Ptb_6S.TextAlign = HorizontalAlignment.Right
            If (x Mod 2) = 0 Then
                Ptb_6S.BackColor = Color.Aquamarine
            Else
                Ptb_6S.BackColor = Color.White
            End If
            Panel2.Controls.Add(Ptb_6S)

            'Inversiones_(I)
            Dim Ptb_INV As New TextBox
            Ptb_INV.Name = "Inversiones_(I)"
            Ptb_INV.Text = Format(Decimal.Parse(IIf(t_consulta <> 1, If(IsDBNull(r("hcl Inversiones (I)")), 0, r("hcl Inversiones (I)")) * hcl, r("Inversiones (I)"))), "N") & " €"
            Ptb_INV.Height = 20
            Ptb_INV.Width = 75
            Ptb_INV.Location = New Point(715, w)
            Ptb_INV.Visible = True
            Ptb_INV.ReadOnly = True
            Ptb_INV.TextAlign = HorizontalAlignment.Right
            If (x Mod 2) = 0 Then
                Ptb_INV.BackColor = Color.Aquamarine
            Else
                Ptb_INV.BackColor = Color.White
            End If
            Panel2.Controls.Add(Ptb_INV)

            'Suma_hcl_parciales
            Dim Ptb_hcl_suma As New TextBox
            Ptb_hcl_suma.Name = "suma_parciales"
            ' The partial total adds only the seven groups. When a notice has an activity type
            ' outside all the lists, this figure can be lower than that period's Total € column
            ' from the first query.
            Ptb_hcl_suma.Text = Format(Decimal.Parse(IIf(t_consulta <> 1, If(IsDBNull(r("hcl_Suma_parciales")), 0, r("hcl_Suma_parciales")) * hcl, r("Suma_parciales"))), "N") & " €"
            Ptb_hcl_suma.Height = 20
            Ptb_hcl_suma.Width = 75
            Ptb_hcl_suma.Location = New Point(800, w)
            Ptb_hcl_suma.Visible = True
            Ptb_hcl_suma.ReadOnly = True
            Ptb_hcl_suma.TextAlign = HorizontalAlignment.Right
            If (x Mod 2) = 0 Then
                Ptb_hcl_suma.BackColor = Color.Aquamarine
            Else
                Ptb_hcl_suma.BackColor = Color.White
            End If
            Panel2.Controls.Add(Ptb_hcl_suma)

            ' Same row step and colour parity as the first loop, keeping both halves of each row
            ' at equal height and colour.
            x = x + 1
            w = w + 26
        Next
    End Sub


End Class
