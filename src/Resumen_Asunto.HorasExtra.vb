' Builds a month-by-month summary of normal and extra hours for the form's id_asunto_, shows it in
' DataGridView9 and puts the row count in TextBox38 and column totals in TextBox40 to TextBox43.
' The SQL is put together from the checked radio button in each of Panel8 to Panel11 and from the
' allowance and price typed into TextBox39 and TextBox44. An inner query sums hours per year and
' month, and an outer query works out the hours above the allowance and their cost. Choosing an
' entry in ComboBox2 can prefill those inputs, and Button13 runs consulta_hn_he_11188 unless the
' combo value is 5, 6 or 7. consulta_gruas_11188 builds the same query and layout and differs only
' in how TextBox39 is parsed and in how the fill is wrapped.
Imports MySqlConnector

Partial Public Class Resumen_Asunto
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Matched against p.id_asunto in both queries and joined into the SQL as a number, so it must
    ''' be set before a query runs; while it is still 0, the query filters on id_asunto 0.
    ''' </summary>
    Public id_asunto_ As Integer

#Region "tab1"

#Region "FUNCIONES TAB1"
    ''' <summary>
    ''' Runs the summary with the current inputs. Each of Panel8 to Panel11 must have a checked
    ''' RadioButton, because otherwise FirstOrDefault returns Nothing and reading its Text then
    ''' throws.
    ''' </summary>
    Private Sub consulta_hn_he_11188()

        Dim c As New Conexion

        Dim sel_hn_dir As String
        Dim sel_he As String

        ' seleccion1 chooses a percentage or an absolute allowance. seleccion2 chooses the hour
        ' column: hr when its text is "Hr", hcl for any other text. seleccion3 and seleccion4
        ' choose whether extra and normal hours are limited to rows with grabar_cliente = 'S'.
        Dim seleccion1 = Panel8.Controls.OfType(Of RadioButton).FirstOrDefault(Function(r) r.Checked)
        Dim seleccion2 = Panel9.Controls.OfType(Of RadioButton).FirstOrDefault(Function(r) r.Checked)
        Dim seleccion3 = Panel10.Controls.OfType(Of RadioButton).FirstOrDefault(Function(r) r.Checked)
        Dim seleccion4 = Panel11.Controls.OfType(Of RadioButton).FirstOrDefault(Function(r) r.Checked)

        Dim bol As String = TextBox39.Text
        Dim precio As String = TextBox44.Text
        Dim tot As String

        ' Only empty text is rejected; text that Val cannot read becomes 0, so the query still
        ' runs, with a zero allowance or price.
        If bol = "" Or precio = "" Then
            MsgBox("Introduce un valor y un precio")
            Exit Sub
        End If

        ' Types 2, 3, 4, 5, 16 and 17 are summed as HE, and types 1, 6, 9 and 11 as HN_Dir; any
        ' other type falls into neither column. sel_hn_dir ends with a comma because sel_he
        ' follows it as the last inner column.
        If seleccion2.Text = "Hr" Then
            If seleccion3.Text = "Todas HE" Then
                sel_he = " SUM(If(p.id_tipohora In (2, 3, 4, 5, 16, 17) ,p.hr,0)) AS HE "
            Else
                sel_he = " SUM(If(p.id_tipohora In (2, 3, 4, 5, 16, 17) AND grabar_cliente= 'S', p.hr,0)) AS HE "
            End If
            If seleccion4.Text = "Todas HN" Then
                sel_hn_dir = " SUM(IF(p.id_tipohora IN (1, 6, 9, 11), p.hr, 0)) AS HN_Dir, "
            Else
                sel_hn_dir = " SUM(IF(p.id_tipohora IN (1, 6, 9, 11) AND grabar_cliente= 'S', p.hr, 0)) AS HN_Dir, "
            End If
        Else
            If seleccion3.Text = "Todas HE" Then
                sel_he = " SUM(If(p.id_tipohora In (2, 3, 4, 5, 16, 17) ,p.hcl,0)) AS HE "
            Else
                sel_he = " SUM(If(p.id_tipohora In (2, 3, 4, 5, 16, 17) AND grabar_cliente= 'S', p.hcl,0)) AS HE "
            End If
            If seleccion4.Text = "Todas HN" Then
                sel_hn_dir = " SUM(IF(p.id_tipohora IN (1, 6, 9, 11), p.hcl, 0)) AS HN_Dir, "
            Else
                sel_hn_dir = " SUM(IF(p.id_tipohora IN (1, 6, 9, 11) AND grabar_cliente= 'S', p.hcl, 0)) AS HN_Dir, "
            End If
        End If

        ' In % mode the allowance is bol percent of all hours. With bol 8, HN_Dir 150 and HE 20,
        ' the allowance is 170 × 0.08 = 13.6, diferencia is 6.4, and at price 8.16 total is
        ' 52.224. Both results are clamped to 0 when HE is within the allowance.
        If seleccion1.Text = "%" Then
            ' Commas become dots before Val, which accepts only a dot as decimal separator. They
            ' are replaced again after ToString, which may write a comma under the current
            ' culture, so the SQL gets a dot literal such as 0.08.
            tot = "IF(z.HE-((z.HN_Dir+z.HE) * " & (Val(bol.Replace(",", ".")) / 100).ToString().Replace(",", ".") & ") <= 0, 0, z.HE-((z.HN_Dir+z.HE) * " & (Val(bol.Replace(",", ".")) / 100).ToString().Replace(",", ".") & ")) AS diferencia,
                        IF((z.HE-((z.HN_Dir+z.HE) * " & (Val(bol.Replace(",", ".")) / 100).ToString().Replace(",", ".") & "))* " & Val(precio.Replace(",", ".")).ToString().Replace(",", ".") & " <= 0, 0, (z.HE-((z.HN_Dir+z.HE) * " & (Val(bol.Replace(",", ".")) / 100).ToString().Replace(",", ".") & "))* " & Val(precio.Replace(",", ".")).ToString().Replace(",", ".") & ") AS total "
        Else
            ' In absolute mode bol is a number of hours. With bol 10 and HE 20, diferencia is 10
            ' and, at price 20.40, total is 204; an HE of 10 or less gives 0 for both.
            tot = "IF(z.HE- " & Val(bol.Replace(",", ".")).ToString().Replace(",", ".") & "<= 0, 0, z.HE- " & Val(bol.Replace(",", ".")).ToString().Replace(",", ".") & ") AS diferencia,
                        IF((z.HE- " & Val(bol.Replace(",", ".")).ToString().Replace(",", ".") & ") * " & Val(precio.Replace(",", ".")).ToString().Replace(",", ".") & "<= 0, 0, (z.HE- " & Val(bol.Replace(",", ".")).ToString().Replace(",", ".") & ") * " & Val(precio.Replace(",", ".")).ToString().Replace(",", ".") & ") AS total "
        End If

        If c.isOpen = False Then
            c.abrirConexion()
        End If

        Dim sqlSelectAll As String
        ' The inner query returns one row per PERIODO, which is the year and month joined by a
        ' dash. It sorts by the numeric _ANO and _MES so months come in calendar order rather than
        ' text order, and it leaves out rows whose fecha_elimina is set. tot must end in a space
        ' because FROM is appended straight after it.
        sqlSelectAll = "SELECT
z.*, " & tot & "FROM (
SELECT
YEAR(p.fecha) AS _ANO,
MONTH(p.fecha) AS _MES,
CONCAT(YEAR(p.fecha), '-', MONTH(p.fecha)) as PERIODO, " & sel_hn_dir & sel_he & "
FROM gstpr_prod_produccion AS p
WHERE p.id_asunto= " & id_asunto_ & " AND p.fecha_elimina IS NULL GROUP BY PERIODO ORDER BY _ANO, _MES) AS z"

        Dim conectionString As String = c.conectionString
        Dim miAdaptador As New MySqlDataAdapter
        Dim miBindingSource As New BindingSource
        ' Built from a connection string, the adapter makes its own connection, which Fill opens
        ' and closes; this is a different connection from the one opened on c.
        miAdaptador = New MySqlDataAdapter(sqlSelectAll, conectionString)
        Dim comandoBuilder As New MySqlCommandBuilder(miAdaptador)
        ' ... Rellenamos el DataTable
        Dim dt As New DataTable() With {
            .Locale = Globalization.CultureInfo.InvariantCulture
        }


        ' Finally closes c even when Fill throws, and the exception still reaches the caller.
        Try
            miAdaptador.Fill(dt)

            miBindingSource.DataSource = dt
            DataGridView9.DataSource = miBindingSource
        Finally
            c.cerrarConexion()
        End Try

        ' An empty result leaves the grid bound to the empty table and the total boxes unchanged.
        If dt.Rows.Count = 0 Then
            MsgBox("No hay datos que mostrar")
            Exit Sub
        End If

        ' These names come from the SQL aliases, so renaming an alias makes the matching lookup
        ' fail.
        DataGridView9.Columns("_ANO").Visible = False
        DataGridView9.Columns("_MES").Visible = False
        DataGridView9.Columns("PERIODO").Width = 70
        DataGridView9.Columns("HN_Dir").Width = 70
        DataGridView9.Columns("HE").Width = 70
        DataGridView9.Columns("diferencia").Width = 70
        DataGridView9.Columns("total").Width = 85
        DataGridView9.Columns("PERIODO").DefaultCellStyle.Format = "N2"
        DataGridView9.Columns("HN_Dir").DefaultCellStyle.Format = "N2"
        DataGridView9.Columns("HE").DefaultCellStyle.Format = "N2"
        DataGridView9.Columns("diferencia").DefaultCellStyle.Format = "N2"
        DataGridView9.Columns("total").DefaultCellStyle.Format = "C2"
        ' Turning off the new-row placeholder before counting keeps it out of TextBox38 and out of
        ' the sums.
        DataGridView9.AllowUserToAddRows = False

        TextBox38.Text = DataGridView9.Rows.Count

        ' VARIABLES
        Dim suma1 As Double
        Dim suma2 As Double
        Dim suma3 As Double
        Dim suma4 As Double
        ' Cells 3 to 6 are HN_Dir, HE, diferencia and total, taken by position after _ANO, _MES
        ' and PERIODO, so the column order in the SQL matters. A month whose hour values are all
        ' NULL gives NULL sums, which count as 0 here.
        For Each row As DataGridViewRow In DataGridView9.Rows
            suma1 += IIf(IsDBNull(row.Cells(3).Value), 0, row.Cells(3).Value)
            suma2 += IIf(IsDBNull(row.Cells(4).Value), 0, row.Cells(4).Value)
            suma3 += IIf(IsDBNull(row.Cells(5).Value), 0, row.Cells(5).Value)
            suma4 += IIf(IsDBNull(row.Cells(6).Value), 0, row.Cells(6).Value)
        Next

        ' Each Double is turned into text and parsed back to Decimal under the current culture. It
        ' is then shown with group separators and the culture's default number of decimals.
        TextBox40.Text = Format(Decimal.Parse(suma1), "N")
        TextBox41.Text = Format(Decimal.Parse(suma2), "N")
        TextBox42.Text = Format(Decimal.Parse(suma3), "N")
        TextBox43.Text = Format(Decimal.Parse(suma4), "N")

    End Sub

    ''' <summary>
    ''' Same inputs, query, grid layout and totals as consulta_hn_he_11188.
    ''' </summary>
    Private Sub consulta_gruas_11188()

        Dim c As New Conexion

        Dim sel_hn_dir As String
        Dim sel_he As String

        Dim seleccion1 = Panel8.Controls.OfType(Of RadioButton).FirstOrDefault(Function(r) r.Checked)
        Dim seleccion2 = Panel9.Controls.OfType(Of RadioButton).FirstOrDefault(Function(r) r.Checked)
        Dim seleccion3 = Panel10.Controls.OfType(Of RadioButton).FirstOrDefault(Function(r) r.Checked)
        Dim seleccion4 = Panel11.Controls.OfType(Of RadioButton).FirstOrDefault(Function(r) r.Checked)

        Dim bol As String = TextBox39.Text
        Dim precio As String = TextBox44.Text
        Dim tot As String

        If bol = "" Or precio = "" Then
            MsgBox("Introduce un valor y un precio")
            Exit Sub
        End If

        If seleccion2.Text = "Hr" Then
            If seleccion3.Text = "Todas HE" Then
                sel_he = " SUM(If(p.id_tipohora In (2, 3, 4, 5, 16, 17) ,p.hr,0)) AS HE "
            Else
                sel_he = " SUM(If(p.id_tipohora In (2, 3, 4, 5, 16, 17) AND grabar_cliente= 'S', p.hr,0)) AS HE "
            End If
            If seleccion4.Text = "Todas HN" Then
                sel_hn_dir = " SUM(IF(p.id_tipohora IN (1, 6, 9, 11), p.hr, 0)) AS HN_Dir, "
            Else
                sel_hn_dir = " SUM(IF(p.id_tipohora IN (1, 6, 9, 11) AND grabar_cliente= 'S', p.hr, 0)) AS HN_Dir, "
            End If
        Else
            If seleccion3.Text = "Todas HE" Then
                sel_he = " SUM(If(p.id_tipohora In (2, 3, 4, 5, 16, 17) ,p.hcl,0)) AS HE "
            Else
                sel_he = " SUM(If(p.id_tipohora In (2, 3, 4, 5, 16, 17) AND grabar_cliente= 'S', p.hcl,0)) AS HE "
            End If
            If seleccion4.Text = "Todas HN" Then
                sel_hn_dir = " SUM(IF(p.id_tipohora IN (1, 6, 9, 11), p.hcl, 0)) AS HN_Dir, "
            Else
                sel_hn_dir = " SUM(IF(p.id_tipohora IN (1, 6, 9, 11) AND grabar_cliente= 'S', p.hcl, 0)) AS HN_Dir, "
            End If
        End If

        If seleccion1.Text = "%" Then
            ' Here bol reaches Val with its commas kept. Val stops at the first character it
            ' cannot read as part of a number, so "8,5" gives 8, while "8.5" gives 8.5. precio is
            ' still converted from commas as before.
            tot = "IF(z.HE-((z.HN_Dir+z.HE) * " & (Val(bol) / 100).ToString().Replace(",", ".") & ") <= 0, 0, z.HE-((z.HN_Dir+z.HE) * " & (Val(bol) / 100).ToString().Replace(",", ".") & ")) AS diferencia,
                        IF((z.HE-((z.HN_Dir+z.HE) * " & (Val(bol) / 100).ToString().Replace(",", ".") & "))* " & Val(precio.Replace(",", ".")).ToString().Replace(",", ".") & " <= 0, 0, (z.HE-((z.HN_Dir+z.HE) * " & (Val(bol) / 100).ToString().Replace(",", ".") & "))* " & Val(precio.Replace(",", ".")).ToString().Replace(",", ".") & ") AS total "
        Else
            tot = "IF(z.HE- " & Val(bol).ToString().Replace(",", ".") & "<= 0, 0, z.HE- " & Val(bol).ToString().Replace(",", ".") & ") AS diferencia,
                        IF((z.HE- " & Val(bol).ToString().Replace(",", ".") & ") * " & Val(precio.Replace(",", ".")).ToString().Replace(",", ".") & "<= 0, 0, (z.HE- " & Val(bol).ToString().Replace(",", ".") & ") * " & Val(precio.Replace(",", ".")).ToString().Replace(",", ".") & ") AS total "
        End If

        If c.isOpen = False Then
            c.abrirConexion()
        End If

        Dim sqlSelectAll As String
        sqlSelectAll = "SELECT
z.*, " & tot & "FROM (
SELECT
YEAR(p.fecha) AS _ANO,
MONTH(p.fecha) AS _MES,
CONCAT(YEAR(p.fecha), '-', MONTH(p.fecha)) as PERIODO, " & sel_hn_dir & sel_he & "
FROM gstpr_prod_produccion AS p
WHERE p.id_asunto= " & id_asunto_ & " AND p.fecha_elimina IS NULL GROUP BY PERIODO ORDER BY _ANO, _MES) AS z"

        Dim conectionString As String = c.conectionString
        Dim miAdaptador As New MySqlDataAdapter
        Dim miBindingSource As New BindingSource
        miAdaptador = New MySqlDataAdapter(sqlSelectAll, conectionString)
        Dim comandoBuilder As New MySqlCommandBuilder(miAdaptador)
        ' ... Rellenamos el DataTable
        Dim dt As New DataTable() With {
            .Locale = Globalization.CultureInfo.InvariantCulture
        }


        miAdaptador.Fill(dt)

        miBindingSource.DataSource = dt
        DataGridView9.DataSource = miBindingSource
        c.cerrarConexion()

        If dt.Rows.Count = 0 Then
            MsgBox("No hay datos que mostrar")
            Exit Sub
        End If

        DataGridView9.Columns("_ANO").Visible = False
        DataGridView9.Columns("_MES").Visible = False
        DataGridView9.Columns("PERIODO").Width = 70
        DataGridView9.Columns("HN_Dir").Width = 70
        DataGridView9.Columns("HE").Width = 70
        DataGridView9.Columns("diferencia").Width = 70
        DataGridView9.Columns("total").Width = 85
        DataGridView9.Columns("PERIODO").DefaultCellStyle.Format = "N2"
        DataGridView9.Columns("HN_Dir").DefaultCellStyle.Format = "N2"
        DataGridView9.Columns("HE").DefaultCellStyle.Format = "N2"
        DataGridView9.Columns("diferencia").DefaultCellStyle.Format = "N2"
        DataGridView9.Columns("total").DefaultCellStyle.Format = "C2"
        DataGridView9.AllowUserToAddRows = False

        TextBox38.Text = DataGridView9.Rows.Count

        ' VARIABLES
        Dim suma1 As Double
        Dim suma2 As Double
        Dim suma3 As Double
        Dim suma4 As Double
        For Each row As DataGridViewRow In DataGridView9.Rows
            suma1 += IIf(IsDBNull(row.Cells(3).Value), 0, row.Cells(3).Value)
            suma2 += IIf(IsDBNull(row.Cells(4).Value), 0, row.Cells(4).Value)
            suma3 += IIf(IsDBNull(row.Cells(5).Value), 0, row.Cells(5).Value)
            suma4 += IIf(IsDBNull(row.Cells(6).Value), 0, row.Cells(6).Value)
        Next

        TextBox40.Text = Format(Decimal.Parse(suma1), "N")
        TextBox41.Text = Format(Decimal.Parse(suma2), "N")
        TextBox42.Text = Format(Decimal.Parse(suma3), "N")
        TextBox43.Text = Format(Decimal.Parse(suma4), "N")

    End Sub
#End Region

#Region "BOTONES DE CONSULTA TAB1"
    ''' <summary>
    ''' Values 5, 6 and 7 leave the grid as it is. 4, and every other value including no selection,
    ''' run consulta_hn_he_11188.
    ''' </summary>
    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click

        If ComboBox2.SelectedValue = 4 Then
            consulta_hn_he_11188()
        ElseIf ComboBox2.SelectedValue = 5 Then
            Exit Sub
        ElseIf ComboBox2.SelectedValue = 6 Then
            Exit Sub
        ElseIf ComboBox2.SelectedValue = 7 Then
            Exit Sub
        Else
            consulta_hn_he_11188()
        End If

    End Sub
#End Region

#Region "VALORES PRECREADOS TAB1"
    ''' <summary>
    ''' Presets for two combo values: 4 checks RadioButton18 and sets an allowance of 8 and a price
    ''' of 8.16, and 5 checks RadioButton17 with 10 and 20.40. Any other value keeps what is already
    ''' typed. The presets use a dot, which both query methods read as the decimal separator.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        If ComboBox2.SelectedValue = 4 Then
            RadioButton18.Checked = True
            TextBox39.Text = "8"
            TextBox44.Text = "8.16"
        ElseIf ComboBox2.SelectedValue = 5 Then
            RadioButton17.Checked = True
            TextBox39.Text = "10"
            TextBox44.Text = "20.40"
        ElseIf ComboBox2.SelectedValue = 6 Then
            Exit Sub
        ElseIf ComboBox2.SelectedValue = 7 Then
            Exit Sub
        End If
    End Sub
#End Region

#End Region


End Class
