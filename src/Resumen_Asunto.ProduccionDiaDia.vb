' Loads two date-range reports into the shared DataGridView2 and formats them for reading. Both
' handlers build yyyy-MM-dd strings from DateTimePicker1 and DateTimePicker2, query through a new
' Consultas_Resumen_Asunto built from the form's asunto, auth and client ids, and rebind the grid
' to the returned table. The daily production report also sums numeric columns into totals and
' per-hour ratios shown in text boxes, then enables Button11. The difference report only shapes
' its four columns, so it leaves the totals from an earlier production load in the text boxes.
Imports System.Data.SqlClient
Imports Renci.SshNet
Imports System.Math

Partial Public Class Resumen_Asunto
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs the daily production report for the selected range, lays out its columns, then fills
    ''' the summary boxes from the grid rows rather than from the DataTable.
    ''' </summary>
    Private Sub Button52_Click(sender As Object, e As EventArgs) Handles Button52.Click

        Dim CON As New Consultas_Resumen_Asunto(id_asunto_, _auth_id, id_cliente)

        ' The month and day are padded to two digits, so month 3 and day 5 become 03 and 05, and
        ' both bounds always have the fixed yyyy-MM-dd shape.
        Dim fecha_ini As String = DateTimePicker1.Value.Year & "-" & Format(DateTimePicker1.Value.Month, "00") & "-" & Format(DateTimePicker1.Value.Day, "00")
        Dim fecha_fin As String = DateTimePicker2.Value.Year & "-" & Format(DateTimePicker2.Value.Month, "00") & "-" & Format(DateTimePicker2.Value.Day, "00")

        ' The result is kept in a form field, so other members of the partial class can reach the
        ' last production table after this handler returns.
        todosInfProduccionDiaDia = CON.InformeProduccionDiaDia(fecha_ini, fecha_fin)
        ' A new BindingSource is made on each click, which replaces whatever the grid was bound to
        ' before, including a difference report from Button53.
        Dim _BindingSource As New BindingSource()
        _BindingSource.DataSource = todosInfProduccionDiaDia
        DataGridView2.DataSource = _BindingSource

        ' With no rows the column setup, totals and Button11 are all skipped, so the summary boxes
        ' keep any values from an earlier load.
        If todosInfProduccionDiaDia.Rows.Count = 0 Then
            MsgBox("No hay datos que mostrar")
        Else
            ' Columns are looked up by name, so each name used below must exist in the returned
            ' table or the lookup fails.
            DataGridView2.Columns("id_not").Visible = False
            DataGridView2.Columns("tag").Visible = False
            DataGridView2.Columns("hr_directos_solvirel").Visible = True
            DataGridView2.Columns("hcl_improduct").Visible = True
            DataGridView2.Columns("id_not").Width = 60
            DataGridView2.Columns("not_nueva").Width = 70
            DataGridView2.Columns("hr").Width = 45
            DataGridView2.Columns("hcl").Width = 45
            DataGridView2.Columns("fecha").Width = 75
            DataGridView2.Columns("fecha_fin").Width = 75
            DataGridView2.Columns("ultimo_dia").Width = 75
            DataGridView2.Columns("Estado_ot").Width = 70
            DataGridView2.Columns("certificacion").Width = 85
            DataGridView2.Columns("cod_supervisor").Width = 70
            DataGridView2.Columns("nombre_subasunto").Width = 85
            DataGridView2.Columns("dias_sin_actividad").Width = 50
            DataGridView2.Columns("ejecutado").Width = 80
            DataGridView2.Columns("precio_hr_ejec").Width = 80
            DataGridView2.Columns("precio_hcl_ejec").Width = 80
            DataGridView2.Columns("certificado").Width = 80
            DataGridView2.Columns("precio_hr_certif").Width = 80
            DataGridView2.Columns("precio_hcl_certif").Width = 80
            DataGridView2.Columns("tipo_actividad").Width = 50

            ' Only the listed columns are locked; columns such as hr_directos_solvirel,
            ' certificacion and cod_supervisor keep the grid's default editability.
            DataGridView2.Columns("id_not").ReadOnly = True
            DataGridView2.Columns("not_nueva").ReadOnly = True
            DataGridView2.Columns("hr").ReadOnly = True
            DataGridView2.Columns("hcl").ReadOnly = True
            DataGridView2.Columns("hcl_improduct").ReadOnly = True
            DataGridView2.Columns("fecha").ReadOnly = True
            DataGridView2.Columns("fecha_fin").ReadOnly = True
            DataGridView2.Columns("ultimo_dia").ReadOnly = True
            DataGridView2.Columns("dias_sin_actividad").ReadOnly = True
            DataGridView2.Columns("ejecutado").ReadOnly = True
            DataGridView2.Columns("precio_hr_ejec").ReadOnly = True
            DataGridView2.Columns("precio_hcl_ejec").ReadOnly = True
            DataGridView2.Columns("certificado").ReadOnly = True
            DataGridView2.Columns("precio_hr_certif").ReadOnly = True
            DataGridView2.Columns("precio_hcl_certif").ReadOnly = True
            DataGridView2.Columns("tipo_actividad").ReadOnly = True

            ' C2 shows two decimals with the current culture's currency symbol. precio_mod_certif,
            ' ejec_m_o and ejec_subc get the format but keep the default alignment.
            DataGridView2.Columns("ejecutado").DefaultCellStyle.Format = "C2"
            DataGridView2.Columns("precio_hr_ejec").DefaultCellStyle.Format = "C2"
            DataGridView2.Columns("precio_hcl_ejec").DefaultCellStyle.Format = "C2"

            DataGridView2.Columns("ejecutado").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView2.Columns("precio_hr_ejec").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView2.Columns("precio_hcl_ejec").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            DataGridView2.Columns("certificado").DefaultCellStyle.Format = "C2"
            DataGridView2.Columns("precio_hr_certif").DefaultCellStyle.Format = "C2"
            DataGridView2.Columns("precio_hcl_certif").DefaultCellStyle.Format = "C2"

            DataGridView2.Columns("precio_mod_certif").DefaultCellStyle.Format = "C2"
            DataGridView2.Columns("ejec_m_o").DefaultCellStyle.Format = "C2"
            DataGridView2.Columns("ejec_subc").DefaultCellStyle.Format = "C2"

            DataGridView2.Columns("certificado").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView2.Columns("precio_hr_certif").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView2.Columns("precio_hcl_certif").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' These two columns get an orange-red background so they stand out from the other
            ' figures.
            DataGridView2.Columns("hr_directos_solvirel").DefaultCellStyle.BackColor = Color.OrangeRed
            DataGridView2.Columns("precio_mod_certif").DefaultCellStyle.BackColor = Color.OrangeRed

            ' This is set before the row count and the loop, so the blank new-row placeholder is
            ' neither counted in TextBox5 nor summed.
            DataGridView2.AllowUserToAddRows = False

            TextBox5.Text = DataGridView2.Rows.Count

            Dim hr As Double = 0
            Dim hcl As Double = 0
            Dim hr_imp As Double = 0
            Dim hcl_imp As Double = 0
            Dim ejecutado As Double = 0
            Dim precio_hr_ejecutado As Double = 0
            Dim precio_hcl_ejecutado As Double = 0
            Dim certificado_ As Double = 0
            Dim precio_hr_certif As Double = 0
            Dim precio_hcl_certif As Double = 0


            ' The cells are read by position, indexes 13 to 22, so the totals depend on the column
            ' order the query returns. A DBNull cell adds 0, so a row with missing figures still
            ' counts toward the other sums.
            For Each fila As DataGridViewRow In DataGridView2.Rows
                hr = hr + IIf(IsDBNull(fila.Cells(13).Value), 0, fila.Cells(13).Value)
                hcl = hcl + IIf(IsDBNull(fila.Cells(14).Value), 0, fila.Cells(14).Value)
                hr_imp = hr_imp + IIf(IsDBNull(fila.Cells(15).Value), 0, fila.Cells(15).Value)
                hcl_imp = hcl_imp + IIf(IsDBNull(fila.Cells(16).Value), 0, fila.Cells(16).Value)
                ejecutado = ejecutado + IIf(IsDBNull(fila.Cells(17).Value), 0, fila.Cells(17).Value)
                precio_hr_ejecutado = precio_hr_ejecutado + IIf(IsDBNull(fila.Cells(18).Value), 0, fila.Cells(18).Value)
                precio_hcl_ejecutado = precio_hcl_ejecutado + IIf(IsDBNull(fila.Cells(19).Value), 0, fila.Cells(19).Value)
                certificado_ = certificado_ + IIf(IsDBNull(fila.Cells(20).Value), 0, fila.Cells(20).Value)
                precio_hr_certif = precio_hr_certif + IIf(IsDBNull(fila.Cells(21).Value), 0, fila.Cells(21).Value)
                precio_hcl_certif = precio_hcl_certif + IIf(IsDBNull(fila.Cells(22).Value), 0, fila.Cells(22).Value)

            Next

            ' Each Double total is passed to Decimal.Parse and shown with the N format, which uses
            ' group separators and two decimals.
            TextBox105.Text = Format(Decimal.Parse(hr), "N")
            TextBox6.Text = Format(Decimal.Parse(hcl), "N")
            TextBox7.Text = Format(Decimal.Parse(hr_imp), "N")
            TextBox92.Text = Format(Decimal.Parse(hcl_imp), "N")
            TextBox8.Text = Format(Decimal.Parse(ejecutado), "N") & " €"
            ' This is the executed amount per client hour. For example, 12000 executed over 400
            ' hcl gives 30,00 €. If the hcl total is zero, the box shows 0,00 € instead of a
            ' ratio.
            TextBox9.Text = Format(If(hcl = 0, 0D, Decimal.Parse(ejecutado) / Decimal.Parse(hcl)), "N") & " €"
            ' This divides by the summed hr_imp, not hr. A zero total shows 0,00 € here as well.
            TextBox10.Text = Format(If(hr_imp = 0, 0D, Decimal.Parse(ejecutado) / Decimal.Parse(hr_imp)), "N") & " €"
            TextBox17.Text = Format(Decimal.Parse(certificado_), "N") & " €"
            ' This mirrors the executed ratio in TextBox9 but uses the certified total. For
            ' example, 9000 certified over 400 hcl shows 22,50 €.
            TextBox18.Text = Format(If(hcl = 0, 0D, Decimal.Parse(certificado_) / Decimal.Parse(hcl)), "N") & " €"
            TextBox19.Text = Format(If(hr_imp = 0, 0D, Decimal.Parse(certificado_) / Decimal.Parse(hr_imp)), "N") & " €"
            ' This is the only ratio that divides by hcl_imp, so a zero in that total affects only
            ' this last box.
            TextBox77.Text = Format(If(hcl_imp = 0, 0D, Decimal.Parse(certificado_) / Decimal.Parse(hcl_imp)), "N") & " €"
            ' Button11 is enabled only after a non-empty report has been loaded and summed. An
            ' empty result does not change its state.
            Button11.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Loads the production-versus-executed difference report into the same grid. It shapes only
    ''' four columns and does not touch the summary boxes or Button11.
    ''' </summary>
    Private Sub Button53_Click(sender As Object, e As EventArgs) Handles Button53.Click

        Dim CON As New Consultas_Resumen_Asunto(id_asunto_, _auth_id, id_cliente)
        ' The dates are built the same way as in Button52, so both reports share one date range.
        Dim fecha_ini As String = DateTimePicker1.Value.Year & "-" & Format(DateTimePicker1.Value.Month, "00") & "-" & Format(DateTimePicker1.Value.Day, "00")
        Dim fecha_fin As String = DateTimePicker2.Value.Year & "-" & Format(DateTimePicker2.Value.Month, "00") & "-" & Format(DateTimePicker2.Value.Day, "00")

        ' The table goes into its own field, but it is bound to DataGridView2, so the production
        ' report no longer shows in the grid.
        todosDiferenciaProdccEjecutado = CON.GetDiferenciaProduccEjecutado(fecha_ini, fecha_fin)
        Dim _BindingSource As New BindingSource()
        _BindingSource.DataSource = todosDiferenciaProdccEjecutado
        DataGridView2.DataSource = _BindingSource

        If todosDiferenciaProdccEjecutado.Rows.Count = 0 Then
            MsgBox("No hay datos que mostrar")
        Else
            DataGridView2.Columns("not_nueva").Visible = True
            DataGridView2.Columns("fecha").Visible = True
            DataGridView2.Columns("hr").Visible = True
            DataGridView2.Columns("total").Visible = True

            DataGridView2.Columns("not_nueva").Width = 85
            DataGridView2.Columns("fecha").Width = 85
            DataGridView2.Columns("hr").Width = 85
            DataGridView2.Columns("total").Width = 85

            ' hr is shown as a plain two-decimal number, while total uses the culture's currency
            ' format.
            DataGridView2.Columns("hr").DefaultCellStyle.Format = "N2"
            DataGridView2.Columns("total").DefaultCellStyle.Format = "C2"

            DataGridView2.Columns("not_nueva").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView2.Columns("fecha").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView2.Columns("hr").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView2.Columns("total").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' This hides the blank entry row, as the production report does.
            DataGridView2.AllowUserToAddRows = False

        End If
    End Sub

End Class
