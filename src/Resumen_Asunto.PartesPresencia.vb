' Backs three areas of the Resumen_Asunto form: hour totals over the selection in DataGridView16,
' an unproductive-hours query, and the presence-report control grids. The filter buttons keep
' their state in form-level integer flags rather than in their colours. Button44_Click reads the
' empleado_impr, periodo_impr, cod_improductivo_impr, n_ot_impr and top_impr flags to build the
' getImporductivos call. recuperar_partes_presencia reads the fijar_partes_presencia_* flags to
' query PartesPresenciaNorravex, so a flag must be updated before that method runs. The Norravex
' file import then refreshes only the certification grid, DataGridView23.
Imports System.Runtime.InteropServices
Imports MySqlConnector
Imports System.Windows.Forms.DataVisualization.Charting


Partial Public Class Resumen_Asunto
    Inherits System.Windows.Forms.Form

#Region "0. Partes Presencia Norravex"

    ''' <summary>
    ''' DateTimePicker20 is editable exactly while CheckBox7 is checked; both branches simply mirror
    ''' the new checked state.
    ''' </summary>
    Private Sub CheckBox7_CheckedChanged(sender As CheckBox, e As EventArgs) Handles CheckBox7.CheckedChanged
        Dim xx As New Consultas_Resumen_Asunto(id_asunto_, _auth_id, id_cliente)
        If sender.Checked Then
            DateTimePicker20.Enabled = True
        ElseIf sender.Checked = False Then
            DateTimePicker20.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Recomputes all six totals on every selection change by scanning every row, not just
    ''' SelectedRows, so whole-grid totals and selection totals come from one pass. Column 8 holds
    ''' the hours and column 7 the type code compared with "N" and "E".
    ''' </summary>
    Private Sub DataGridView16_SelectionChanged(sender As Object, e As EventArgs) Handles DataGridView16.SelectionChanged

        ' aceptadas, pendientes and rechazadas add up selected rows only, while the three total_
        ' variables add up every row whether selected or not.
        Dim aceptadas As Decimal = 0
        Dim pendientes As Decimal = 0
        Dim rechazadas As Decimal = 0
        Dim total_h_Pte As Decimal = 0
        Dim total_n As Decimal = 0
        Dim total_e As Decimal = 0
        ' Example: rows (N, 8), (E, 2) and (X, 4), with the first two selected, give total_h_Pte
        ' 14, total_n 8, total_e 2, aceptadas 10, pendientes 8 and rechazadas 2.
        For Each row As DataGridViewRow In DataGridView16.Rows
            If row.Selected Then
                aceptadas += row.Cells(8).Value
                total_h_Pte += row.Cells(8).Value
                ' A row whose code is neither "N" nor "E" still adds to aceptadas and total_h_Pte,
                ' but to no code-specific sum.
                If row.Cells(7).Value = "N" Then
                    pendientes += row.Cells(8).Value
                    total_n += row.Cells(8).Value
                End If
                If row.Cells(7).Value = "E" Then
                    rechazadas += row.Cells(8).Value
                    total_e += row.Cells(8).Value
                End If
            Else
                total_h_Pte += row.Cells(8).Value
                If row.Cells(7).Value = "N" Then
                    total_n += row.Cells(8).Value
                End If
                If row.Cells(7).Value = "E" Then
                    total_e += row.Cells(8).Value
                End If
            End If
        Next
        ' Each sum is shown with "N2" format: two decimals, with group separators taken from the
        ' current culture.
        TextBox90.Text = Format(Decimal.Parse(total_n), "N2")
        TextBox89.Text = Format(Decimal.Parse(total_e), "N2")
        TextBox88.Text = Format(Decimal.Parse(total_h_Pte), "N2")
        TextBox87.Text = Format(Decimal.Parse(pendientes), "N2")
        TextBox86.Text = Format(Decimal.Parse(rechazadas), "N2")
        TextBox85.Text = Format(Decimal.Parse(aceptadas), "N2")

    End Sub

#End Region

#Region "Control Improductivos"
    ''' <summary>
    ''' Each improductivos filter button is a two-state toggle. With its flag at 0, a click paints
    ''' it Tomato on white and sets the flag to 1; with the flag at 1, a click restores SkyBlue and
    ''' sets 0. Button44_Click reads the flag, never the colour.
    ''' </summary>
    Private Sub fitrar_empleado_impr(sender As Button, e As EventArgs) Handles Button39.Click
        If empleado_impr = 0 Then
            sender.BackColor = Color.Tomato
            sender.ForeColor = Color.White
            empleado_impr = 1

        ElseIf empleado_impr = 1 Then
            sender.BackColor = Color.SkyBlue
            sender.ForeColor = SystemColors.ControlText
            empleado_impr = 0

        End If
    End Sub
    ''' <summary>
    ''' Besides toggling, shows Panel201 and relabels the button. With periodo_impr at 1,
    ''' Button44_Click sends DateTimePicker22 as the end date; at 0 it sends "-1" instead.
    ''' </summary>
    Private Sub fitrar_perido_impr(sender As Button, e As EventArgs) Handles Button40.Click
        If periodo_impr = 0 Then
            sender.BackColor = Color.Tomato
            sender.ForeColor = Color.White
            Panel201.Visible = True
            Button40.Text = "Inicio Periodo"
            periodo_impr = 1

        ElseIf periodo_impr = 1 Then
            sender.BackColor = Color.SkyBlue
            sender.ForeColor = SystemColors.ControlText
            Panel201.Visible = False
            Button40.Text = "Fecha"
            periodo_impr = 0

        End If
    End Sub

    ''' <summary>
    ''' cod_improductivo_impr decides whether Button44_Click uses ComboBox8's selected value or -1.
    ''' </summary>
    Private Sub fitrar_cod_improductivo_impr(sender As Button, e As EventArgs) Handles Button42.Click
        If cod_improductivo_impr = 0 Then
            sender.BackColor = Color.Tomato
            sender.ForeColor = Color.White
            cod_improductivo_impr = 1

        ElseIf cod_improductivo_impr = 1 Then
            sender.BackColor = Color.SkyBlue
            sender.ForeColor = SystemColors.ControlText
            cod_improductivo_impr = 0

        End If
    End Sub

    ''' <summary>
    ''' n_ot_impr decides whether Button44_Click uses ComboBox9's selected value or -1.
    ''' </summary>
    Private Sub fitrar_n_ot_impr(sender As Button, e As EventArgs) Handles Button43.Click
        If n_ot_impr = 0 Then
            sender.BackColor = Color.Tomato
            sender.ForeColor = Color.White
            n_ot_impr = 1

        ElseIf n_ot_impr = 1 Then
            sender.BackColor = Color.SkyBlue
            sender.ForeColor = SystemColors.ControlText
            n_ot_impr = 0

        End If
    End Sub

    ''' <summary>
    ''' top_impr is handed straight to getImporductivos; it has no combo value of its own.
    ''' </summary>
    Private Sub fitrar_top_impr(sender As Button, e As EventArgs) Handles Button38.Click
        If top_impr = 0 Then
            sender.BackColor = Color.Tomato
            sender.ForeColor = Color.White
            top_impr = 1

        ElseIf top_impr = 1 Then
            sender.BackColor = Color.SkyBlue
            sender.ForeColor = SystemColors.ControlText
            top_impr = 0

        End If

    End Sub

    Private Sub ComboBox7_TextChanged(sender As Object, e As EventArgs) Handles ComboBox7.TextChanged
        ' The list is opened first so the narrowing choices stay visible while typing.
        ComboBox7.DroppedDown = True
        Dim Str As String = ComboBox7.Text
        Dim tabla_combobox As New Consultas_Resumen_Asunto(id_asunto_, _auth_id, id_cliente)
        ComboBox7.DataSource = tabla_combobox.GetFiltrocombobox_improductivos(Todos_Empleados_Imporductivos, Str)
        ' Assigning DataSource can replace the displayed text with an item's. The typed text is
        ' therefore put back and the caret moved to its end, so the next keystroke extends it.
        ComboBox7.Text = Str
        ComboBox7.Select(ComboBox7.Text.Length, 0)


    End Sub
    Private Sub ComboBox8_TextChanged(sender As Object, e As EventArgs) Handles ComboBox8.TextChanged
        ComboBox8.DroppedDown = True
        Dim Str As String = ComboBox8.Text
        Dim tabla_combobox As New Consultas_Resumen_Asunto(id_asunto_, _auth_id, id_cliente)
        ComboBox8.DataSource = tabla_combobox.GetFiltrocombobox_improductivos(Todos_Cod_improd_Imporductivos, Str)
        ComboBox8.Text = Str
        ComboBox8.Select(ComboBox8.Text.Length, 0)


    End Sub
    Private Sub ComboBox9_TextChanged(sender As Object, e As EventArgs) Handles ComboBox9.TextChanged
        ComboBox9.DroppedDown = True
        Dim Str As String = ComboBox9.Text
        Dim tabla_combobox As New Consultas_Resumen_Asunto(id_asunto_, _auth_id, id_cliente)
        ComboBox9.DataSource = tabla_combobox.GetFiltrocombobox_improductivos(Todos_Not_Imporductivos, Str)
        ComboBox9.Text = Str
        ComboBox9.Select(ComboBox9.Text.Length, 0)
    End Sub

    Private Sub fitrar_n_ot_impr(sender As Object, e As EventArgs)

    End Sub

    Private Sub Button30_Click(sender As Object, e As EventArgs) Handles Button30.Click

    End Sub

    ''' <summary>
    ''' Any selector whose filter flag is 0 is sent as -1, which is how an inactive filter reaches
    ''' getImporductivos.
    ''' </summary>
    Private Sub Button44_Click(sender As Object, e As EventArgs) Handles Button44.Click
        ' IIf evaluates both arms, so SelectedValue is read even when the filter is off; only the
        ' chosen value is kept.
        Dim cod_empleado_sel As Int32 = IIf(empleado_impr = 1, ComboBox7.SelectedValue, -1)
        Dim cod_improductivo_sel As Int32 = IIf(cod_improductivo_impr = 1, ComboBox8.SelectedValue, -1)
        Dim n_ot_sel As Int32 = IIf(n_ot_impr = 1, ComboBox9.SelectedValue, -1)
        Dim juntos_imp As String = TextBox259.Text
        ' Dates travel as yyyy-MM-dd strings. The start date is always sent; the end date is "-1"
        ' unless periodo_impr is 1, for example a single date with no period.
        Dim p1_imp As String = DateTimePicker21.Value.ToString("yyyy-MM-dd")
        Dim p2_imp As String = IIf(periodo_impr = 1, DateTimePicker22.Value.ToString("yyyy-MM-dd"), "-1")

        Dim _Importductivos As New Consultas_Resumen_Asunto(id_asunto_, _auth_id, id_cliente)
        TodosImporductivos = _Importductivos.getImporductivos(empleado_impr, periodo_impr, cod_improductivo_impr, n_ot_impr, top_impr, 1, 1, 1, 1, cod_empleado_sel, p1_imp, p2_imp, cod_improductivo_sel, n_ot_sel, juntos_imp)
        Dim bs As New BindingSource
        bs.DataSource = TodosImporductivos
        DataGridView21.DataSource = bs

        ' These width lookups by name assume the result contains each of these columns.
        DataGridView21.Columns("Numero_OT").Width = 70
        DataGridView21.Columns("fecha").Width = 70
        DataGridView21.Columns("Empleado").Width = 175
        DataGridView21.Columns("Hr").Width = 50
        DataGridView21.Columns("Motivo_Impr").Width = 70
        DataGridView21.Columns("observaciones").Width = 200

    End Sub
    ''' <summary>
    ''' With opcion 0, runs the state/line/certification/date query and its count query over the
    ''' DateTimePicker24 to DateTimePicker23 range. With opcion 1, runs GetFiltrarPartePresenciaOt
    ''' with filtro and valor and leaves the count table as it was. Any other opcion rebinds the
    ''' previous result.
    ''' </summary>
    Private Sub recuperar_partes_presencia(opcion As Integer, filtro As Integer, valor As String)
        ' fecha1 comes from DateTimePicker24 and fecha2 from DateTimePicker23; both are formatted
        ' as yyyy-MM-dd.
        Dim fecha1 As String = DateTimePicker24.Value.ToString("yyyy-MM-dd")
        Dim fecha2 As String = DateTimePicker23.Value.ToString("yyyy-MM-dd")
        Dim partepresenciarepsol As New PartesPresenciaNorravex(id_asunto_, _auth_id, id_cliente)
        If opcion = 0 Then
            ' All five fijar_partes_presencia filter flags are passed in the same order to both
            ' calls, so the listed rows and the count boxes describe the same filter.
            control_partes_presencia = partepresenciarepsol.control_not_tarragona(fijar_partes_presencia_estado, fijar_partes_presencia_linea, fijar_partes_presencia_certificado, fijar_partes_presencia_fecha_fin, fijar_partes_presencia_fecha_trabajo, fecha1, fecha2)
            cuenta_control_partes_presencia = partepresenciarepsol.Cuenta_control_not_tarragona(fijar_partes_presencia_estado, fijar_partes_presencia_linea, fijar_partes_presencia_certificado, fijar_partes_presencia_fecha_fin, fijar_partes_presencia_fecha_trabajo, fecha1, fecha2)

        ElseIf opcion = 1 Then
            control_partes_presencia = partepresenciarepsol.GetFiltrarPartePresenciaOt(filtro, valor)

        End If
        ' Runs on DataGridView22 before the new BindingSource is attached.
        Formulario_Acceso.Vaciar_columnas(DataGridView22)
        Dim bs As New BindingSource
        bs.DataSource = control_partes_presencia
        DataGridView22.DataSource = bs


        ' Visibility and width are set by column name after binding, so the query result must
        ' contain every named column. j_e, nombre_excel, tipo_actividad,
        ' id_parte_presencia_norravex and id_not stay loaded but hidden.
        DataGridView22.Columns("PT").Visible = True
        DataGridView22.Columns("TAC").Visible = True
        DataGridView22.Columns("n_ot").Visible = True
        DataGridView22.Columns("descripcion").Visible = True
        DataGridView22.Columns("cod_supervisor").Visible = True
        DataGridView22.Columns("j_e").Visible = False
        DataGridView22.Columns("jefe_equipo").Visible = True
        DataGridView22.Columns("grupo").Visible = True
        DataGridView22.Columns("fecha").Visible = True
        DataGridView22.Columns("fecha_fin").Visible = True
        DataGridView22.Columns("H.N.").Visible = True
        DataGridView22.Columns("H.E.").Visible = True
        DataGridView22.Columns("TOTAL_HORAS").Visible = True
        DataGridView22.Columns("ESTADO").Visible = True
        DataGridView22.Columns("certificacion").Visible = True
        DataGridView22.Columns("estado_certificacion").Visible = True
        DataGridView22.Columns("nombre_excel").Visible = False
        DataGridView22.Columns("tipo_actividad").Visible = False
        DataGridView22.Columns("id_parte_presencia_norravex").Visible = False
        DataGridView22.Columns("id_not").Visible = False

        DataGridView22.Columns("PT").Width = 70
        DataGridView22.Columns("TAC").Width = 70
        DataGridView22.Columns("n_ot").Width = 70
        DataGridView22.Columns("descripcion").Width = 250
        DataGridView22.Columns("cod_supervisor").Width = 70
        DataGridView22.Columns("j_e").Width = 70
        DataGridView22.Columns("jefe_equipo").Width = 100
        DataGridView22.Columns("grupo").Width = 50
        DataGridView22.Columns("fecha").Width = 70
        DataGridView22.Columns("fecha_fin").Width = 70
        DataGridView22.Columns("H.N.").Width = 50
        DataGridView22.Columns("H.E.").Width = 50
        DataGridView22.Columns("TOTAL_HORAS").Width = 70
        DataGridView22.Columns("ESTADO").Width = 70
        DataGridView22.Columns("certificacion").Width = 70
        DataGridView22.Columns("estado_certificacion").Width = 70
        DataGridView22.Columns("nombre_excel").Width = 70
        DataGridView22.Columns("tipo_actividad").Width = 70
        DataGridView22.Columns("id_parte_presencia_norravex").Width = 70
        DataGridView22.Columns("id_not").Width = 70

        ' Without the placeholder new-row, the grid shows only query rows.
        DataGridView22.AllowUserToAddRows = False

        ' The count table is read row by row into the same five boxes, so the last row's values
        ' are the ones shown. DBNull becomes 0, and with no rows the boxes keep their previous
        ' text.
        For Each ax As Object In cuenta_control_partes_presencia.Rows
            TextBox268.Text = IIf(IsDBNull(ax("Total")), 0, ax("Total"))
            TextBox269.Text = IIf(IsDBNull(ax("terminado")), 0, ax("terminado"))
            TextBox270.Text = IIf(IsDBNull(ax("Aceptado")), 0, ax("Aceptado"))
            TextBox271.Text = IIf(IsDBNull(ax("Pendiente_Aceptacion")), 0, ax("Pendiente_Aceptacion"))
            TextBox272.Text = IIf(IsDBNull(ax("Rechazado")), 0, ax("Rechazado"))
        Next




    End Sub
    ''' <summary>
    ''' Loads the reports still to certify into DataGridView23 and shows how many rows came back in
    ''' TextBox267.
    ''' </summary>
    Private Sub recuperar_partes_presencia_para_certificar()
        Dim partepresenciarepsol As New PartesPresenciaNorravex(id_asunto_, _auth_id, id_cliente)
        control2_partes_presencia = partepresenciarepsol.partes_presencia_para_certificar()
        Dim bs As New BindingSource
        bs.DataSource = control2_partes_presencia
        DataGridView23.DataSource = bs
        DataGridView23.Columns("id_not").Visible = False
        DataGridView23.Columns("TAC").Visible = True
        DataGridView23.Columns("n_ot").Visible = True
        DataGridView23.Columns("cod_supervisor").Visible = True

        DataGridView23.Columns("id_not").Width = 35
        DataGridView23.Columns("TAC").Width = 35
        DataGridView23.Columns("n_ot").Width = 60
        DataGridView23.Columns("cod_supervisor").Width = 70

        ' AllowUserToAddRows is turned off before counting so the blank new-row is not included;
        ' five data rows show as 5, not 6.
        DataGridView23.AllowUserToAddRows = False
        Dim conta_filas2 As Integer = DataGridView23.Rows.Count
        TextBox267.Text = conta_filas2

    End Sub
#Region "Botones de busqueda"
    ''' <summary>
    ''' Button49, Button59, Button69 and Button79 act as one radio group. Switching one on clears
    ''' the other three flags and colours, sets fijar_partes_presencia_estado (0, 1, 2 or 3), then
    ''' reloads. Switching the active one off only clears its own flag and colour; estado and the
    ''' grid stay as they were.
    ''' </summary>
    Private Sub filtrar_partes_presencia_todos(sender As Button, e As EventArgs) Handles Button49.Click
        If fijar_partes_presencia_todos = 0 Then
            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
            fijar_partes_presencia_todos = 1
            Button59.BackColor = SystemColors.Control
            Button59.ForeColor = SystemColors.ControlText
            fijar_partes_presencia_pte_aceptacion = 0
            Button69.BackColor = SystemColors.Control
            Button69.ForeColor = SystemColors.ControlText
            fijar_partes_presencia_terminado = 0
            Button79.BackColor = SystemColors.Control
            Button79.ForeColor = SystemColors.ControlText
            fijar_partes_presencia_aceptado = 0
            ' Estado 0 is the unfiltered state; each of the other three state buttons sets its own
            ' value.
            fijar_partes_presencia_estado = 0
            ' This is the only state button that also reloads the certification grid.
            recuperar_partes_presencia(0, 1, "#")
            recuperar_partes_presencia_para_certificar()

        ElseIf fijar_partes_presencia_todos = 1 Then
            sender.BackColor = SystemColors.Control
            sender.ForeColor = SystemColors.ControlText
            fijar_partes_presencia_todos = 0

        End If
    End Sub

    ''' <summary>
    ''' Switching on sets estado 1 and reloads DataGridView22 only.
    ''' </summary>
    Private Sub filtrar_partes_presencia_aceptado(sender As Button, e As EventArgs) Handles Button59.Click
        If fijar_partes_presencia_aceptado = 0 Then
            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
            fijar_partes_presencia_aceptado = 1
            Button49.BackColor = SystemColors.Control
            Button49.ForeColor = SystemColors.ControlText
            fijar_partes_presencia_todos = 0
            Button69.BackColor = SystemColors.Control
            Button69.ForeColor = SystemColors.ControlText
            fijar_partes_presencia_pte_aceptacion = 0
            Button79.BackColor = SystemColors.Control
            Button79.ForeColor = SystemColors.ControlText
            fijar_partes_presencia_terminado = 0

            fijar_partes_presencia_estado = 1
            recuperar_partes_presencia(0, 1, "#")


        ElseIf fijar_partes_presencia_aceptado = 1 Then
            sender.BackColor = SystemColors.Control
            sender.ForeColor = SystemColors.ControlText
            fijar_partes_presencia_aceptado = 0

        End If
    End Sub
    ''' <summary>
    ''' Switching on sets estado 2 and reloads DataGridView22 only.
    ''' </summary>
    Private Sub filtrar_partes_presencia_pte_aceptacion(sender As Button, e As EventArgs) Handles Button69.Click
        If fijar_partes_presencia_pte_aceptacion = 0 Then
            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
            fijar_partes_presencia_pte_aceptacion = 1
            Button59.BackColor = SystemColors.Control
            Button59.ForeColor = SystemColors.ControlText
            fijar_partes_presencia_aceptado = 0
            Button49.BackColor = SystemColors.Control
            Button49.ForeColor = SystemColors.ControlText
            fijar_partes_presencia_todos = 0
            Button79.BackColor = SystemColors.Control
            Button79.ForeColor = SystemColors.ControlText
            fijar_partes_presencia_terminado = 0

            fijar_partes_presencia_estado = 2
            recuperar_partes_presencia(0, 1, "#")


        ElseIf fijar_partes_presencia_pte_aceptacion = 1 Then
            sender.BackColor = SystemColors.Control
            sender.ForeColor = SystemColors.ControlText
            fijar_partes_presencia_pte_aceptacion = 0

        End If
    End Sub
    ''' <summary>
    ''' Switching on sets estado 3 and reloads DataGridView22 only.
    ''' </summary>
    Private Sub filtrar_partes_presencia_terminado(sender As Button, e As EventArgs) Handles Button79.Click
        If fijar_partes_presencia_terminado = 0 Then
            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
            fijar_partes_presencia_terminado = 1
            Button59.BackColor = SystemColors.Control
            Button59.ForeColor = SystemColors.ControlText
            fijar_partes_presencia_aceptado = 0
            Button69.BackColor = SystemColors.Control
            Button69.ForeColor = SystemColors.ControlText
            fijar_partes_presencia_pte_aceptacion = 0
            Button49.BackColor = SystemColors.Control
            Button49.ForeColor = SystemColors.ControlText
            fijar_partes_presencia_todos = 0

            fijar_partes_presencia_estado = 3
            recuperar_partes_presencia(0, 1, "#")


        ElseIf fijar_partes_presencia_terminado = 1 Then
            sender.BackColor = SystemColors.Control
            sender.ForeColor = SystemColors.ControlText
            fijar_partes_presencia_terminado = 0

        End If
    End Sub
    ''' <summary>
    ''' Cycles through three states, 0 to 1 to 2 and back to 0, with the label and colour showing
    ''' the state now set. Unlike the state buttons, it reloads after every click; from 2, a click
    ''' returns to 0 and shows "Linea 1 / 0".
    ''' </summary>
    Private Sub filtrar_partes_presencia_linea(sender As Button, e As EventArgs) Handles Button50.Click
        If fijar_partes_presencia_linea = 0 Then
            sender.Text = "Linea 1"
            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
            fijar_partes_presencia_linea = 1

        ElseIf fijar_partes_presencia_linea = 1 Then
            sender.Text = "Linea 0"
            sender.BackColor = Color.LightCoral
            sender.ForeColor = SystemColors.ControlText
            fijar_partes_presencia_linea = 2

        ElseIf fijar_partes_presencia_linea = 2 Then
            sender.Text = "Linea 1 / 0"
            sender.BackColor = SystemColors.Control
            sender.ForeColor = SystemColors.ControlText
            fijar_partes_presencia_linea = 0

        End If
        recuperar_partes_presencia(0, 1, "#")

    End Sub
    ''' <summary>
    ''' Same three-step cycle for fijar_partes_presencia_certificado: "Certificado" (1), "No
    ''' Certificado" (2), then both (0). Every click reloads.
    ''' </summary>
    Private Sub filtrar_partes_presencia_certificado(sender As Button, e As EventArgs) Handles Button60.Click
        If fijar_partes_presencia_certificado = 0 Then
            sender.Text = "Certificado"
            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
            fijar_partes_presencia_certificado = 1

        ElseIf fijar_partes_presencia_certificado = 1 Then
            sender.Text = "No Certificado"
            sender.BackColor = Color.LightCoral
            sender.ForeColor = SystemColors.ControlText
            fijar_partes_presencia_certificado = 2

        ElseIf fijar_partes_presencia_certificado = 2 Then
            sender.Text = "Certificado / No cert."
            sender.BackColor = SystemColors.Control
            sender.ForeColor = SystemColors.ControlText
            fijar_partes_presencia_certificado = 0

        End If
        recuperar_partes_presencia(0, 1, "#")


    End Sub
    Private Sub filtrar_partes_presencia_fecha_trabajo(sender As Button, e As EventArgs) Handles Button71.Click
        If fijar_partes_presencia_fecha_trabajo = 0 Then
            sender.Text = "fecha Trabajo"
            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
            fijar_partes_presencia_fecha_trabajo = 1

        ElseIf fijar_partes_presencia_fecha_trabajo = 1 Then
            sender.Text = "Todos F_trabajo"
            sender.BackColor = SystemColors.Control
            sender.ForeColor = SystemColors.ControlText
            fijar_partes_presencia_fecha_trabajo = 0

        End If
        recuperar_partes_presencia(0, 1, "#")


    End Sub
    Private Sub filtrar_partes_presencia_fecha_fin(sender As Button, e As EventArgs) Handles Button70.Click
        If fijar_partes_presencia_fecha_fin = 0 Then
            sender.Text = "TT en fecha"
            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
            fijar_partes_presencia_fecha_fin = 1

        ElseIf fijar_partes_presencia_fecha_fin = 1 Then
            sender.Text = "TC"
            sender.BackColor = Color.LightCoral
            sender.ForeColor = SystemColors.ControlText
            fijar_partes_presencia_fecha_fin = 2

        ElseIf fijar_partes_presencia_fecha_fin = 2 Then
            sender.Text = "Todos TT"
            sender.BackColor = SystemColors.Control
            sender.ForeColor = SystemColors.ControlText
            fijar_partes_presencia_fecha_fin = 0

        End If
        recuperar_partes_presencia(0, 1, "#")

    End Sub

#End Region
    Private Sub Button56_Click(sender As Object, e As EventArgs) Handles Button56.Click
        Dim pregunta As Microsoft.VisualBasic.MsgBoxResult = MsgBox("Para poder actualizar necesita el archivo descargado de la plataforma de Norravex y actualizado con el listado de partes. ¿Desea Continuar?", MsgBoxStyle.YesNoCancel)
        ' Only Yes runs the import; No and Cancel both leave everything unchanged. The file must
        ' already be downloaded from the Norravex platform and updated with the report list.
        If pregunta = MsgBoxResult.Yes Then
            ' The import runs synchronously on the UI thread, so the completion message appears
            ' only after leer_Archivo_parte_presencia_norravex returns.
            Dim importar_not As New PartesPresenciaNorravex(id_asunto_, _auth_id, id_cliente)
            importar_not.leer_Archivo_parte_presencia_norravex()
            MsgBox("El proceso ha terminado")
            ' Only DataGridView23 is reloaded afterwards. DataGridView22 keeps its earlier rows
            ' until a filter button queries again.
            recuperar_partes_presencia_para_certificar()

        End If
    End Sub

#End Region

End Class
