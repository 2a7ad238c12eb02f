Partial Public Class Resumen_Asunto
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the query, lays out the grid, and fills the summary boxes from the bound rows; each
    ''' call replaces the previous grid contents.
    ''' </summary>
    Private Sub consulta_Trabajos_Dia()

        ' The asunto and client ids are passed as strings, together with _auth_id.
        Dim consultas_Resumen_Asunto As New Consultas_Resumen_Asunto(CStr(id_asunto_), _auth_id, CStr(id_cliente))

        ' Builds a year-month-day string; the "00" format pads single digits, so month 3 becomes
        ' "03" and sorts correctly as text.
        Dim fini As String = CStr(DateTimePicker1.Value.Year) & "-" & Format(DateTimePicker1.Value.Month, "00") & "-" & Format(DateTimePicker1.Value.Day, "00")
        ' The end date uses the same layout; nothing here checks that it falls after the start
        ' date.
        Dim ffin As String = CStr(DateTimePicker2.Value.Year) & "-" & Format(DateTimePicker2.Value.Month, "00") & "-" & Format(DateTimePicker2.Value.Day, "00")

        ' The 0 argument is passed unchanged; the returned table is stored in the shared form
        ' field before it is bound.
        todosInfProduccion = consultas_Resumen_Asunto.GetInformeProduccion(0, fini, ffin)

        ' The grid is bound through a BindingSource rather than directly to the table.
        Dim bs As New BindingSource
        bs.DataSource = todosInfProduccion

        DataGridView2.DataSource = bs


        ' Tests the table's row count, so an empty result skips all column setup, which would
        ' otherwise fail when the grid has no generated columns.
        If todosInfProduccion.Rows.Count = 0 Then
            MsgBox("No hay datos que mostrar")

        Else

            ' id_not and tag stay bound but hidden, so their values remain available to code that
            ' reads the rows.
            DataGridView2.Columns.Item("id_not").Visible = False
            DataGridView2.Columns.Item("tag").Visible = False
            DataGridView2.Columns.Item("hr_directos_solvirel").Visible = True
            DataGridView2.Columns.Item("hcl_improduct").Visible = True
            DataGridView2.Columns.Item("id_not").Width = 60
            DataGridView2.Columns.Item("not_nueva").Width = 70
            DataGridView2.Columns.Item("hr").Width = 45
            DataGridView2.Columns.Item("hcl").Width = 45

            DataGridView2.Columns.Item("fecha").Width = 75
            DataGridView2.Columns.Item("fecha_fin").Width = 75
            DataGridView2.Columns.Item("ultimo_dia").Width = 75
            DataGridView2.Columns.Item("Estado_ot").Width = 70
            DataGridView2.Columns.Item("certificacion").Width = 85

            DataGridView2.Columns.Item("cod_supervisor").Width = 70
            DataGridView2.Columns.Item("nombre_subasunto").Width = 85

            DataGridView2.Columns.Item("dias_sin_actividad").Width = 50
            DataGridView2.Columns.Item("ejecutado").Width = 80
            DataGridView2.Columns.Item("precio_hr_ejec").Width = 80
            DataGridView2.Columns.Item("precio_hcl_ejec").Width = 80
            DataGridView2.Columns.Item("certificado").Width = 80
            DataGridView2.Columns.Item("precio_hr_certif").Width = 80
            DataGridView2.Columns.Item("precio_hcl_certif").Width = 80
            DataGridView2.Columns.Item("tipo_actividad").Width = 50
            DataGridView2.Columns.Item("ejec_m_o").Width = 80
            DataGridView2.Columns.Item("ejec_subc").Width = 80

            ' Read-only blocks cell edits, so the totals below always match what the query
            ' returned.
            DataGridView2.Columns.Item("id_not").ReadOnly = True
            DataGridView2.Columns.Item("not_nueva").ReadOnly = True
            DataGridView2.Columns.Item("hr").ReadOnly = True
            DataGridView2.Columns.Item("hcl").ReadOnly = True
            DataGridView2.Columns.Item("hcl_improduct").ReadOnly = True
            DataGridView2.Columns.Item("MOD_contr_ejec").ReadOnly = True
            DataGridView2.Columns.Item("MOI_contr_ejec").ReadOnly = True
            DataGridView2.Columns.Item("fecha").ReadOnly = True
            DataGridView2.Columns.Item("fecha_fin").ReadOnly = True
            DataGridView2.Columns.Item("ultimo_dia").ReadOnly = True
            DataGridView2.Columns.Item("dias_sin_actividad").ReadOnly = True
            DataGridView2.Columns.Item("ejecutado").ReadOnly = True
            DataGridView2.Columns.Item("precio_hr_ejec").ReadOnly = True
            DataGridView2.Columns.Item("precio_hcl_ejec").ReadOnly = True
            DataGridView2.Columns.Item("certificado").ReadOnly = True
            DataGridView2.Columns.Item("precio_hr_certif").ReadOnly = True
            DataGridView2.Columns.Item("precio_hcl_certif").ReadOnly = True
            DataGridView2.Columns.Item("tipo_actividad").ReadOnly = True
            DataGridView2.Columns.Item("ejec_m_o").ReadOnly = True
            DataGridView2.Columns.Item("ejec_subc").ReadOnly = True

            ' "C2" shows currency with two decimals in the current culture.
            DataGridView2.Columns.Item("ejecutado").DefaultCellStyle.Format = "C2"
            DataGridView2.Columns.Item("precio_hr_ejec").DefaultCellStyle.Format = "C2"
            DataGridView2.Columns.Item("precio_hcl_ejec").DefaultCellStyle.Format = "C2"
            DataGridView2.Columns.Item("ejec_m_o").DefaultCellStyle.Format = "C2"
            DataGridView2.Columns.Item("ejec_subc").DefaultCellStyle.Format = "C2"

            ' Right alignment lines up the decimal places of the money columns.
            DataGridView2.Columns.Item("ejecutado").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView2.Columns.Item("precio_hr_ejec").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView2.Columns.Item("precio_hcl_ejec").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView2.Columns.Item("ejec_m_o").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView2.Columns.Item("ejec_subc").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            DataGridView2.Columns.Item("certificado").DefaultCellStyle.Format = "C2"
            DataGridView2.Columns.Item("precio_hr_certif").DefaultCellStyle.Format = "C2"
            DataGridView2.Columns.Item("precio_hcl_certif").DefaultCellStyle.Format = "C2"
            DataGridView2.Columns.Item("precio_mod_certif").DefaultCellStyle.Format = "C2"

            DataGridView2.Columns.Item("certificado").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView2.Columns.Item("precio_hr_certif").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView2.Columns.Item("precio_hcl_certif").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' These two columns are highlighted because the certified-per-hour figure in TextBox77
            ' is based on hr_directos_solvirel.
            DataGridView2.Columns.Item("hr_directos_solvirel").DefaultCellStyle.BackColor = Color.OrangeRed
            DataGridView2.Columns.Item("precio_mod_certif").DefaultCellStyle.BackColor = Color.OrangeRed

            DataGridView2.Columns.Item("f_certif").Width = 75
            DataGridView2.Columns.Item("f_certif").ReadOnly = True
            DataGridView2.Columns.Item("dias_sin_certificar").Width = 50
            DataGridView2.Columns.Item("dias_sin_certificar").ReadOnly = True
            ' Turning off the new-row placeholder matters: without it, Rows.Count would include
            ' one extra blank row and the loop below would read it.
            DataGridView2.AllowUserToAddRows = False

            ' Shows the number of data rows loaded.
            TextBox5.Text = CStr(DataGridView2.Rows.Count)

            ' One accumulator per summed column, reset on each query.
            Dim HPRev As Double = 0.0
            Dim hr As Double = 0.0
            Dim hcl As Double = 0.0
            Dim hr_improduct As Double = 0.0
            Dim ejecutado As Double = 0.0

            Dim precio_hr_ejec As Double = 0.0
            Dim precio_hcl_ejec As Double = 0.0
            Dim certificado As Double = 0.0
            Dim precio_hr_certif As Double = 0.0
            Dim precio_hcl_certif As Double = 0.0


            Dim ejec_MO As Double = 0.0
            Dim ejec_subc As Double = 0.0

            ' Sums the grid rows rather than the table, and DBNull cells count as 0. IIf returns
            ' Object, so each += relies on late-bound addition to a Double.
            For Each row As DataGridViewRow In DataGridView2.Rows

                ' This accumulator, despite its name, sums the hcl_improduct column and feeds
                ' TextBox105.
                hr_improduct += IIf(IsDBNull(row.Cells("hcl_improduct").Value), 0, row.Cells("hcl_improduct").Value)
                hr += IIf(IsDBNull(row.Cells("hr").Value), 0, row.Cells("hr").Value)
                hcl += IIf(IsDBNull(row.Cells("hcl").Value), 0, row.Cells("hcl").Value)
                HPRev += IIf(IsDBNull(row.Cells("hr_directos_solvirel").Value), 0, row.Cells("hr_directos_solvirel").Value)

                ejecutado += IIf(IsDBNull(row.Cells("ejecutado").Value), 0, row.Cells("ejecutado").Value)
                precio_hr_ejec += IIf(IsDBNull(row.Cells("precio_hr_ejec").Value), 0, row.Cells("precio_hr_ejec").Value)
                precio_hcl_ejec += IIf(IsDBNull(row.Cells("precio_hcl_ejec").Value), 0, row.Cells("precio_hcl_ejec").Value)
                certificado += IIf(IsDBNull(row.Cells("certificado").Value), 0, row.Cells("certificado").Value)
                precio_hr_certif += IIf(IsDBNull(row.Cells("precio_hr_certif").Value), 0, row.Cells("precio_hr_certif").Value)
                precio_hcl_certif += IIf(IsDBNull(row.Cells("precio_hcl_certif").Value), 0, row.Cells("precio_hcl_certif").Value)


                ejec_MO += IIf(IsDBNull(row.Cells("ejec_m_o").Value), 0, row.Cells("ejec_m_o").Value)
                ejec_subc += IIf(IsDBNull(row.Cells("ejec_subc").Value), 0, row.Cells("ejec_subc").Value)

            Next

            ' Each Double is turned into a string and parsed back as a Decimal, then shown with
            ' "N" grouping and decimals.
            TextBox105.Text = Format(Decimal.Parse(CStr(hr_improduct)), "N")
            TextBox6.Text = Format(Decimal.Parse(CStr(hr)), "N")
            TextBox7.Text = Format(Decimal.Parse(CStr(hcl)), "N")
            TextBox92.Text = Format(Decimal.Parse(CStr(HPRev)), "N")

            TextBox8.Text = Format(Decimal.Parse(CStr(ejecutado)), "N") & " €"
            ' Executed amount per hr hour, shown as 0 when hr is zero to avoid dividing by zero;
            ' for example, 1000 executed over 40 hours gives 25.
            TextBox9.Text = Format(If(hr = 0, 0D, Decimal.Parse(CStr(ejecutado)) / Decimal.Parse(CStr(hr))), "N") & " €"
            ' Executed amount per hcl hour, with the same zero guard.
            TextBox10.Text = Format(If(hcl = 0, 0D, Decimal.Parse(CStr(ejecutado)) / Decimal.Parse(CStr(hcl))), "N") & " €"

            ' Certified total, then certified per hr hour and per hcl hour, each guarded like the
            ' executed ratios.
            TextBox17.Text = Format(Decimal.Parse(CStr(certificado)), "N") & " €"
            TextBox18.Text = Format(If(hr = 0, 0D, Decimal.Parse(CStr(certificado)) / Decimal.Parse(CStr(hr))), "N") & " €"
            TextBox19.Text = Format(If(hcl = 0, 0D, Decimal.Parse(CStr(certificado)) / Decimal.Parse(CStr(hcl))), "N") & " €"

            ' Certified amount per hr_directos_solvirel hour, the column shown in orange-red in
            ' the grid.
            TextBox77.Text = Format(If(HPRev = 0, 0D, Decimal.Parse(CStr(certificado)) / Decimal.Parse(CStr(HPRev))), "N") & " €"

            ' Totals of the ejec_m_o and ejec_subc columns, shown as euro amounts.
            TextBox280.Text = Format(Decimal.Parse(CStr(ejec_MO)), "N") & " €"
            TextBox281.Text = Format(Decimal.Parse(CStr(ejec_subc)), "N") & " €"

            ' Button11 is enabled only after a query that returned rows; an empty result never
            ' reaches this line.
            Button11.Enabled = True


        End If

    End Sub

    ''' <summary>
    ''' Clears both radio buttons before requerying, so neither stays checked against the newly
    ''' loaded report.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        RadioButton66.Checked = False
        RadioButton67.Checked = False

        consulta_Trabajos_Dia()
    End Sub
End Class
