' Fills the combo boxes on the tabs of a summary form when each tab is selected, and builds a
' contract-lines report with its totals on another tab. TabControl1_Selected binds lists returned
' by Consultas_Resumen_Asunto, Consultas_Form_Produccion and PartesPresenciaNorravex. The flags
' not_administracion and tabpage_imporductivos make tabs 11 and 15 load only once, while tabs 16
' and 17 reload on every visit. Button16 runs consulta_lineas_contrato, which fills
' DataGridView10, runs two count queries over a Conexion and sums grid columns into text boxes.
' Button15 is enabled only after a non-empty report, and exporting disables it again, so each
' export needs a fresh search.
Imports MySqlConnector

Partial Public Class Resumen_Asunto
    Inherits System.Windows.Forms.Form

    Private Sub TabControl1_Selected(sender As Object, e As TabControlEventArgs) Handles TabControl1.Selected
        ' Dispatch is by tab position, so reordering the pages changes which loader runs; tabs
        ' with an empty case do nothing when selected.
        Select Case (e.TabPageIndex)
            Case 0
            Case 1
            Case 2
            Case 3
            Case 4
            Case 5
            Case 6
            Case 7
                ' Only values 4 and 5 preset the radio button and the two text boxes; 6, 7 and any
                ' other value leave whatever the user had entered.
                If ComboBox2.SelectedValue = 4 Then
                    RadioButton18.Checked = True
                    TextBox39.Text = "8"
                    TextBox44.Text = "8.16"
                ElseIf ComboBox2.SelectedValue = 5 Then
                    RadioButton17.Checked = True
                    TextBox39.Text = "10"
                    TextBox44.Text = "20.40"
                ElseIf ComboBox2.SelectedValue = 6 Then
                ElseIf ComboBox2.SelectedValue = 7 Then
                End If
            Case 8
            Case 9
            Case 10
            Case 11
                ' Acts as a load-once flag: the first visit to tab 11 queries and binds, then sets
                ' it to 1, so later visits keep the bound lists and the user's current selections.
                If not_administracion = 0 Then
                    Dim consulta_ As New Consultas_Resumen_Asunto(id_asunto_, _auth_id, id_cliente)
                    todosNot = consulta_.GetNot
                    todosLineasContrato = consulta_.GetLineasContrato()
                    todosEmpleados2 = consulta_.GetEmpleados()


                    ' Each list is shown by "nombre" and keyed by "codigo", so every table bound
                    ' here must contain both columns.
                    ComboBox4.DataSource = todosNot
                    ComboBox4.DisplayMember = "nombre"
                    ComboBox4.ValueMember = "codigo"


                    ComboBox17.DataSource = todosLineasContrato
                    ComboBox17.DisplayMember = "nombre"
                    ComboBox17.ValueMember = "codigo"

                    ComboBox5.DataSource = todosEmpleados2
                    ComboBox5.DisplayMember = "nombre"
                    ComboBox5.ValueMember = "codigo"

                    not_administracion = 1
                End If
            Case 12
            Case 13
                ' No flag guards this tab, so the subject name is queried again on each selection.
                Dim consulta_ As New Consultas_Resumen_Asunto(id_asunto_, _auth_id, id_cliente)

                RadioButton74.Text = consulta_.GetNombreAsunto(id_asunto_)

            Case 14

            Case 15


                If tabpage_imporductivos = 0 Then
                    ' The handlers are detached because assigning DataSource changes each combo's
                    ' text and would run them against half-bound lists; they are reattached only
                    ' after all three combos are bound.
                    RemoveHandler ComboBox7.TextChanged, AddressOf ComboBox7_TextChanged
                    RemoveHandler ComboBox8.TextChanged, AddressOf ComboBox8_TextChanged
                    RemoveHandler ComboBox9.TextChanged, AddressOf ComboBox9_TextChanged
                    Dim consulta_ As New Consultas_Resumen_Asunto(id_asunto_, _auth_id, id_cliente)
                    Todos_Empleados_Imporductivos = consulta_.GetEmpleados()
                    Todos_Not_Imporductivos = consulta_.GetNot

                    ' The unproductive codes come from the production query class rather than the
                    ' summary one.
                    Dim consulta2_ As New Consultas_Form_Produccion(id_asunto_, _auth_id, id_cliente)
                    Todos_Cod_improd_Imporductivos = consulta2_.GetImproductivo

                    ComboBox7.DataSource = Todos_Empleados_Imporductivos
                    ComboBox7.DisplayMember = "nombre"
                    ComboBox7.ValueMember = "codigo"

                    ComboBox8.DataSource = Todos_Cod_improd_Imporductivos
                    ComboBox8.DisplayMember = "nombre"
                    ComboBox8.ValueMember = "codigo"

                    ComboBox9.DataSource = Todos_Not_Imporductivos
                    ComboBox9.DisplayMember = "nombre"
                    ComboBox9.ValueMember = "codigo"
                    AddHandler ComboBox7.TextChanged, AddressOf ComboBox7_TextChanged
                    AddHandler ComboBox8.TextChanged, AddressOf ComboBox8_TextChanged
                    AddHandler ComboBox9.TextChanged, AddressOf ComboBox9_TextChanged
                    tabpage_imporductivos = 1
                End If

            Case 16
                ' Unlike tabs 11 and 15, this tab re-queries and rebinds on every selection, which
                ' replaces any selection in ComboBox12 and ComboBox19.
                Dim consulta_ As New Consultas_Resumen_Asunto(id_asunto_, _auth_id, id_cliente)
                todosNot2 = consulta_.GetNot
                ComboBox12.DataSource = todosNot2
                ComboBox12.DisplayMember = "nombre"
                ComboBox12.ValueMember = "codigo"

                Dim consulta2_ As New PartesPresenciaNorravex(id_asunto_, _auth_id, id_cliente)
                Todos_Partes_presencia = consulta2_.GetPartesPresencia

                ComboBox19.DataSource = Todos_Partes_presencia
                ComboBox19.DisplayMember = "nombre"
                ComboBox19.ValueMember = "codigo"

            Case 17

                ' Only this combo's SelectedIndexChanged is detached during binding; the other
                ' three combos on this tab are bound with their handlers, if any, still attached.
                RemoveHandler cb_mot_not_nueva.SelectedIndexChanged, AddressOf cb_mot_not_nueva_SelectedIndexChanged

                Dim consulta_ As New Consultas_Resumen_Asunto(id_asunto_, _auth_id, id_cliente)
                todosNot3 = consulta_.GetNot

                cb_mot_not_nueva.DataSource = todosNot3
                cb_mot_not_nueva.DisplayMember = "nombre"
                cb_mot_not_nueva.ValueMember = "codigo"

                todosSupervisores3 = consulta_.GetSupervisor
                cb_mot_supervisor.DataSource = todosSupervisores3
                cb_mot_supervisor.DisplayMember = "nombre"
                cb_mot_supervisor.ValueMember = "codigo"

                todossubasuntos3 = consulta_.GetSubasunto()
                cb_mot_subasunto.DataSource = todossubasuntos3
                cb_mot_subasunto.DisplayMember = "nombre"
                cb_mot_subasunto.ValueMember = "codigo"

                todosEmpleados3 = consulta_.GetEmpleados()
                cb_mot_jefe_equipo.DataSource = todosEmpleados3
                cb_mot_jefe_equipo.DisplayMember = "nombre"
                cb_mot_jefe_equipo.ValueMember = "codigo"

                AddHandler cb_mot_not_nueva.SelectedIndexChanged, AddressOf cb_mot_not_nueva_SelectedIndexChanged


        End Select
    End Sub
    ''' <summary>
    ''' Runs the contract-lines report: reads the filter radio buttons, loads the grid from
    ''' Getconsulta_lineas_contrato, and, when rows exist, formats the grid, runs two count queries
    ''' for notice statistics and sums grid columns into totals and percentages.
    ''' </summary>
    Private Sub consulta_lineas_contrato()
        Dim dtb As New Conexion
        ' DateTimePicker8 is the lower bound and DateTimePicker7 the upper; the yyyy-MM-dd form is
        ' spliced into the SQL as literals, and both ends are inclusive.
        Dim fe1 As String = DateTimePicker8.Value.ToString("yyyy-MM-dd")
        Dim fe2 As String = DateTimePicker7.Value.ToString("yyyy-MM-dd")


        ' FirstOrDefault yields Nothing when no radio button in the panel is checked, and the
        ' .Text reads below expect one to be checked in each of these panels.
        Dim radiobutton_tipo_fecha = Panel220.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)
        'FECHA PER/FIN OT  
        Dim Radiovutton_tipo_periodo = Panel12.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)

        Dim filtro_fecha_1 As String
        Dim filtro_fecha_2 As String
        Dim left_join_fecha As String

        ' With a selected period, the date type decides which table is joined and which column is
        ' filtered: start or end date on gstpr_prod_not, certification date on
        ' gstpr_prod_certificado, or the work date on the production rows with no join.
        If Radiovutton_tipo_periodo.Text = "Periodo Seleccionado" Then
            If radiobutton_tipo_fecha.Text = "Datos por Fecha Inicio OT" Then
                filtro_fecha_1 = " AND n.fecha >= '" & fe1 & "' AND n.fecha <= '" & fe2 & "'"
                filtro_fecha_2 = ""
                left_join_fecha = " LEFT JOIN gstpr_prod_not AS n ON n.id_not=p.id_not "
            ElseIf radiobutton_tipo_fecha.Text = "Datos por Fecha Fin OT" Then
                filtro_fecha_1 = " AND n.fecha_fin >= '" & fe1 & "' AND n.fecha_fin <= '" & fe2 & "'"
                filtro_fecha_2 = ""
                left_join_fecha = " LEFT JOIN gstpr_prod_not AS n ON n.id_not=p.id_not "
            ElseIf radiobutton_tipo_fecha.Text = "Datos por Fecha Certificación OT" Then
                filtro_fecha_1 = ""
                filtro_fecha_2 = " AND c.fecha >= '" & fe1 & "' AND c.fecha <= '" & fe2 & "'"
                left_join_fecha = " LEFT JOIN gstpr_prod_certificado AS c ON c.id_not=p.id_not "
            ElseIf radiobutton_tipo_fecha.Text = "Datos por Fecha Trabajo" Then
                filtro_fecha_1 = ""
                filtro_fecha_2 = " AND p.fecha >= '" & fe1 & "' AND p.fecha <= '" & fe2 & "'"
                left_join_fecha = ""
            End If
        Else
            ' Without a selected period both filters are empty, so the counts cover all undeleted
            ' production of the subject.
            filtro_fecha_1 = ""
            filtro_fecha_2 = ""
        End If
        Dim tipo_fecha = Panel13.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)
        Dim jefe_equipo = Panel211.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)
        Dim subasunto = Panel221.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)
        ' CheckBox8 is passed to the query as 1 when checked and 0 otherwise.
        Dim con_ne As Integer = 0

        If CheckBox8.Checked Then
            con_ne = 1
        End If

        Dim consulta_ As New Consultas_Resumen_Asunto(id_asunto_, _auth_id, id_cliente)

        ' The grid rows come from this call, which receives the radio button texts directly; the
        ' filter strings built above feed only the two count queries further down.
        EjecutadoCertificadolineasContrato = consulta_.Getconsulta_lineas_contrato(0, 0, fe1, fe2, radiobutton_tipo_fecha.Text, Radiovutton_tipo_periodo.Text, tipo_fecha.Text, jefe_equipo.Text, subasunto.Text, con_ne)

        Dim bs3 As New BindingSource
        bs3.DataSource = EjecutadoCertificadolineasContrato
        DataGridView10.DataSource = bs3

        ' The connection is closed here and reopened below only when rows exist, because the empty
        ' case returns without any more queries.
        dtb.cerrarConexion()
        ' An empty result only shows a message; Button15 stays as it was and the totals text boxes
        ' keep their previous values.
        If EjecutadoCertificadolineasContrato.Rows.Count = 0 Then
            MsgBox("No hay datos que mostrar")

        Else
            ' Columns are addressed by name, so the returned table must contain every name used
            ' here, or the indexer throws.
            DataGridView10.Columns("id_not").Visible = False
            DataGridView10.Columns("not_nueva").Visible = True
            DataGridView10.Columns("linea").Visible = True
            DataGridView10.Columns("descripcion").Visible = True
            DataGridView10.Columns("precio_unitario").Visible = True
            DataGridView10.Columns("cantidad").Visible = True
            DataGridView10.Columns("total").Visible = True
            DataGridView10.Columns("h_dir_contr").Visible = True
            DataGridView10.Columns("h_ind_contr").Visible = True
            DataGridView10.Columns("MO_D").Visible = True
            DataGridView10.Columns("MO_I").Visible = True
            DataGridView10.Columns("fecha").Visible = True

            DataGridView10.Columns("id_not").Width = 60
            DataGridView10.Columns("not_nueva").Width = 70
            DataGridView10.Columns("linea").Width = 50
            DataGridView10.Columns("descripcion").Width = 300
            DataGridView10.Columns("precio_unitario").Width = 80
            DataGridView10.Columns("cantidad").Width = 50
            DataGridView10.Columns("total").Width = 90
            DataGridView10.Columns("h_dir_contr").Width = 90
            DataGridView10.Columns("h_ind_contr").Width = 90
            DataGridView10.Columns("MO_D").Width = 90
            DataGridView10.Columns("MO_I").Width = 90
            DataGridView10.Columns("fecha").Width = 90


            With DataGridView10
                ' C2 shows currency and N2 a number, each with two decimals in the current
                ' culture.
                .Columns("precio_unitario").DefaultCellStyle.Format = "C2"
                .Columns("cantidad").DefaultCellStyle.Format = "N2"
                .Columns("total").DefaultCellStyle.Format = "C2"
                .Columns("h_dir_contr").DefaultCellStyle.Format = "N2"
                .Columns("h_ind_contr").DefaultCellStyle.Format = "N2"
                .Columns("MO_D").DefaultCellStyle.Format = "N2"
                .Columns("MO_I").DefaultCellStyle.Format = "N2"
                .Columns("cantidad_contrato").DefaultCellStyle.Format = "N2"
            End With

            DataGridView10.Columns("id_not").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView10.Columns("not_nueva").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView10.Columns("linea").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView10.Columns("descripcion").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            DataGridView10.Columns("precio_unitario").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView10.Columns("cantidad").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView10.Columns("total").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView10.Columns("h_dir_contr").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView10.Columns("h_ind_contr").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView10.Columns("MO_D").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView10.Columns("MO_I").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView10.Columns("cantidad_contrato").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView10.Columns("fecha").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


            ' Removing the new-row placeholder also keeps it out of the totals loop below.
            DataGridView10.AllowUserToAddRows = False

            If Not dtb.isOpen Then
                dtb.abrirConexion()
            End If

            ' Counts distinct notices and distinct notice/day pairs under the same filters; their
            ' ratio is the mean number of worked days per notice, e.g. 25 pairs over 10 notices
            ' gives 2.50.
            Dim sql = "SELECT COUNT(DISTINCT p.id_not) as cuenta_not, COUNT(DISTINCT p.id_not, p.fecha) as cuenta_not_fecha FROM gstpr_prod_produccion AS p " & left_join_fecha & " WHERE p.fecha_elimina IS NULL AND p.id_asunto= " & id_asunto_ & filtro_fecha_1 & filtro_fecha_2
            Dim resul As MySqlDataReader = dtb.consulta(sql)


            ' The aggregate returns a single row, so the loop body runs once.
            Do While resul.Read()
                TextBox53.Text = Format(Decimal.Parse(resul.Item("cuenta_not")), "N")
                TextBox54.Text = Format(Decimal.Parse(resul.Item("cuenta_not_fecha")), "N")
                TextBox55.Text = Format(Decimal.Parse(resul.Item("cuenta_not_fecha") / resul.Item("cuenta_not")), "N")
            Loop
            resul.Close()


            ' Counts the filtered notices whose start and end dates are the same day.
            sql = "SELECT COUNT(DISTINCT n.id_not) as not_uno FROM gstpr_prod_not AS n WHERE n.fecha=n.fecha_fin AND n.id_not IN (SELECT DISTINCT p.id_not FROM gstpr_prod_produccion AS p " & left_join_fecha & " WHERE p.fecha_elimina IS NULL AND p.id_asunto= " & id_asunto_ & filtro_fecha_1 & filtro_fecha_2 & ")"
            resul = dtb.consulta(sql)
            Do While resul.Read()
                TextBox63.Text = Format(Decimal.Parse(resul.Item("not_uno")), "N")
            Loop
            resul.Close()
            dtb.cerrarConexion()

            ' Reads the two counts back from the text boxes filled above, so those two queries
            ' must run first; e.g. 4 same-day notices out of 10 shows "40.00 %".
            TextBox64.Text = Format(Decimal.Parse(Format(Decimal.Parse(TextBox63.Text), "N") / Format(Decimal.Parse(TextBox53.Text), "N")) * 100, "N2") & " %"

            'TOTALES
            Dim precio_unitario As Double = 0
            Dim h_dir_contr As Double = 0
            Dim h_ind_contr As Double = 0
            Dim MO_D As Double = 0
            Dim MO_I As Double = 0

            ' Sums by cell position 6 to 10 rather than by column name, so the order of the
            ' returned columns matters; DBNull cells count as 0.
            For Each row As DataGridViewRow In DataGridView10.Rows
                precio_unitario = precio_unitario + IIf(IsDBNull(row.Cells(6).Value), 0, row.Cells(6).Value)
                h_dir_contr = h_dir_contr + IIf(IsDBNull(row.Cells(7).Value), 0, row.Cells(7).Value)
                h_ind_contr = h_ind_contr + IIf(IsDBNull(row.Cells(8).Value), 0, row.Cells(8).Value)
                MO_D = MO_D + IIf(IsDBNull(row.Cells(9).Value), 0, row.Cells(9).Value)
                MO_I = MO_I + IIf(IsDBNull(row.Cells(10).Value), 0, row.Cells(10).Value)

            Next
            TextBox50.Text = Format(Decimal.Parse(precio_unitario), "N") & " €"
            TextBox49.Text = Format(Decimal.Parse(h_dir_contr), "N")
            TextBox46.Text = Format(Decimal.Parse(h_ind_contr), "N")
            TextBox47.Text = Format(Decimal.Parse(MO_D), "N")
            TextBox48.Text = Format(Decimal.Parse(MO_I), "N")

            ' A zero total is shown as 0% instead of dividing; otherwise the value is h_dir_contr
            ' over MO_D minus one, e.g. 120 over 100 gives 20.00%.
            If MO_D = 0 Then
                TextBox278.Text = "0%"
            Else
                TextBox278.Text = Format(Decimal.Parse(((h_dir_contr / MO_D) - 1)) * 100, "N2") & "%"
            End If

            If MO_I = 0 Then
                TextBox279.Text = "0%"
            Else
                ' Adds 0.1 to the ratio before subtracting one, e.g. 50 over 40 gives 1.25 + 0.1 -
                ' 1 = 0.35, shown as 35.00%.
                TextBox279.Text = Format(Decimal.Parse(((h_ind_contr / MO_I + 0.1) - 1)) * 100, "N2") & "%"
            End If


            ' The export button is enabled only on this non-empty path.
            Button15.Enabled = True
        End If


    End Sub
    ''' <summary>
    ''' Re-runs the whole report each time, replacing the grid and every total.
    ''' </summary>
    Private Sub Button16_Click(sender As Object, e As EventArgs) Handles Button16.Click

        consulta_lineas_contrato()

    End Sub

    ''' <summary>
    ''' Exports through Exportar, which gets the same subject, user and client ids, then disables
    ''' the button so a new search is needed before another export.
    ''' </summary>
    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Button15.Click
        Dim exportar As New Exportar(id_asunto_, _auth_id, id_cliente)
        exportar.imprimir_lineas_contrato()
        Button15.Enabled = False
    End Sub


End Class
