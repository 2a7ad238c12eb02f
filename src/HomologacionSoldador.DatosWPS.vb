' Loads a selected welding procedure (WPS) into the qualification form and lists the procedures
' compatible with it. Choosing a WPS in ComboBox4 reads its row through
' ConsultasHomologacionSoldador and fills buttons, text boxes and the shared wps_* fields. It then
' rebuilds a five-column grid of buttons in SplitContainer6 from compatibilidad_procedimientos,
' and clicking one of those buttons selects that WPS in the combo, which reloads everything. The
' cycling buttons, SI/NO toggles, thickness boxes and CheckBox1 keep the wps_* fields in step with
' the screen, and ko repeats the load; DtgSoldadores rebuilds the welder grid and colours each row
' by the date in its seventh column.
Imports System.Data.OleDb
Imports DataGridViewAutoFilter
Imports MySqlConnector
Partial Public Class HomologacionSoldador
    Inherits System.Windows.Forms.Form


    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4.SelectedIndexChanged
        ' idwps and txtwps are class fields shared with ko and other code; idwps must be set first
        ' because GetConsultaWPS takes it.
        idwps = ComboBox4.SelectedValue
        txtwps = ComboBox4.Text
        '... COMPLETAR DATOS WPS
        Dim ConsulWPS As New ConsultasHomologacionSoldador(id_asunto_, _auth_id, id_cliente_)
        TodosDatosWPS = ConsulWPS.GetConsultaWPS(idwps)
        ' Every row overwrites the same fields and controls, so the last row wins; with no rows
        ' the fields keep the previous WPS's values and still feed the compatibility query below.
        For Each datos As DataRow In TodosDatosWPS.Rows
            '... DATOS material 1
            wps_material1 = datos("n_P_y_grupo")
            btmaterial1.Text = ConsulWPS.Getconsultatabla("gstpr_calidad_homol_probetas", "material", "id_probetas", wps_material1)
            btp1.Text = ConsulWPS.Getconsultatabla("gstpr_calidad_homol_probetas", "probeta_material", "id_probetas", wps_material1)
            ' The id is kept in Tag so boton_material_p can step to the next id from it.
            btmaterial1.Tag = wps_material1
            '... DATTOS ELECTRODOS GTAW SMAW
            wps_gtaw = datos("varilla")
            btgtaw.Text = wps_gtaw
            wps_smaw = datos("electrodo")
            btsmaw.Text = wps_smaw
            '... DATOS TIPO UNION - DISENO
            wps_tipounion = datos("tipounion")
            bttipoun.Text = ConsulWPS.Getconsultatabla("gstpr_calidad_homol_tipounion", "nombre_tipo_union", "id_tipo_union_homologacion", wps_tipounion)
            bttipoun.Tag = wps_tipounion
            'diseno
            wps_diseno = datos("disenounion")
            btdiseno.Text = ConsulWPS.Getconsultatabla("gstpr_calidad_homol_diseño", "diseno", "id_diseno_homologacion", wps_diseno)
            btdiseno.Tag = wps_diseno
            '... DATOS ESPESOR 1 - 2 HOMOLOGADO.
            If Not IsDBNull(datos("espesor1")) Then
                wps_espesor1 = datos("espesor1")
                TextBox27.Text = wps_espesor1
                CheckBox1.Checked = False
                wps_espesort = 0
            Else
                wps_espesort = datos("e_todos")
                ' If this changes the box to checked, CheckBox1_CheckedChanged runs at once,
                ' clearing both text boxes, zeroing both thickness fields and replacing the
                ' e_todos just read with 1; the espesor2 block below then assigns wps_espesort
                ' again.
                CheckBox1.Checked = True
            End If
            ' This block runs after the espesor1 block; the box is only checked here when both
            ' thicknesses are null. For example, a null espesor1 with espesor2
            ' present ends unchecked with wps_espesort 0.
            If Not IsDBNull(datos("espesor2")) Then
                wps_espesor2 = datos("espesor2")
                TextBox28.Text = wps_espesor2
                CheckBox1.Checked = False
                wps_espesort = 0
            Else
                If IsDBNull(datos("espesor1")) Then
                    CheckBox1.Checked = True
                End If
                ' With espesor1 present and espesor2 null, the box stays unchecked from the first
                ' block, yet wps_espesort still ends as e_todos rather than 0.
                wps_espesort = datos("e_todos")
            End If

            '... DATOS material 2
            wps_material2 = datos("n_P_y_grupo_2")
            btmaterial2.Text = ConsulWPS.Getconsultatabla("gstpr_calidad_homol_probetas", "material", "id_probetas", wps_material2)
            btp2.Text = ConsulWPS.Getconsultatabla("gstpr_calidad_homol_probetas", "probeta_material", "id_probetas", wps_material2)
            btmaterial2.Tag = wps_material2
        Next
        '... ELIMINAR CONTROLES TLP DE SPLITCONATINER 6
        Dim i As Integer = SplitContainer6.Panel2.Controls.Count - 1
        Dim ctrl As Control
        While i >= 0
            ctrl = SplitContainer6.Panel2.Controls(i)
            If TypeOf ctrl Is TableLayoutPanel Then
                SplitContainer6.Panel2.Controls.Remove(ctrl)
                ctrl.Dispose()
            End If
            i -= 1
        End While

        '... CREAR TLP
        Dim tlp As New TableLayoutPanel()
        tlp.Name = "tlp_crear_uniones"
        tlp.Dock = DockStyle.Fill
        tlp.AutoScroll = True
        SplitContainer6.Panel2.Controls.Add(tlp)
        '... ESTABLECER TANO ALTO Y ANCHO DEL TLP
        Dim wpanel As Integer = Integer.Parse(SplitContainer6.Panel2.Height)
        Dim hpanel As Integer = Integer.Parse(SplitContainer6.Panel2.Width)
        '... CARGAR WPS COMPATIBLES
        Todoswpscompatibles = ConsulWPS.compatibilidad_procedimientos(idwps, wps_material1, wps_gtaw, wps_smaw, wps_tipounion, wps_diseno, wps_material2, wps_espesort, wps_espesor1, wps_espesor2)
        Dim cantidad_wps_compatibles As Integer = Todoswpscompatibles.Rows.Count
        ' Rows needed for five buttons per row plus one: 12 results give 3, 10 give 3, 4 give 1.
        Dim trows As Integer = Math.Floor(cantidad_wps_compatibles / 5) + 1
        '... AGREGAR COLUMNAS
        tlp.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, (hpanel - 10) / 5))
        tlp.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, (hpanel - 10) / 5))
        tlp.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, (hpanel - 10) / 5))
        tlp.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, (hpanel - 10) / 5))
        tlp.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, (hpanel - 10) / 5))
        '... AGREGAR FILAS
        Dim n_row As Integer = 0
        Dim n_cols As Integer = 0

        For Each datos As DataRow In Todoswpscompatibles.Rows
            ' A row style is added per button, each (height − 2 × trows) / trows; a 306-pixel-high
            ' panel with 12 results has trows 3 and rows of 100.
            tlp.RowStyles.Add(New RowStyle(SizeType.Absolute, (((wpanel - (2 * trows))) / trows)))
            Dim boton_wps As New Button()

            ' The button name carries codigo, which ver_wps_compatible turns back into an integer
            ' to select that WPS.
            boton_wps.Name = datos("codigo")
            boton_wps.Text = datos("nombre")
            boton_wps.Dock = DockStyle.Fill
            boton_wps.Margin = New Padding(1)
            AddHandler boton_wps.Click, AddressOf ver_wps_compatible
            tlp.Controls.Add(boton_wps, n_cols, n_row)
            ' Fills row by row: buttons 1–5 take columns 0–4 of row 0, the fifth wraps n_cols to 0
            ' and n_row to 1, so button 6 lands in column 0, row 1; n_row returns to 0 only once
            ' it has reached trows.
            If n_cols < 4 Then
                n_cols = n_cols + 1
            Else
                n_cols = 0
                If n_row < trows Then
                    n_row = n_row + 1
                Else
                    n_row = 0
                End If

            End If

        Next
        ' The PDF viewer source is reset on every WPS change.
        AxAcroPDF2.src = "none"
    End Sub

    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5.SelectedIndexChanged
        ' Only stored in class fields here, for other code in the class to read.
        idprocesoshomolog = ComboBox5.SelectedValue
        txtprocesoshomolog = ComboBox5.Text
    End Sub

    Private Sub ComboBox6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox6.SelectedIndexChanged
        idsolicitadopor = ComboBox6.SelectedValue

    End Sub

    ''' <summary>
    ''' Steps a lookup button to the next id of its table, wrapping after the table's largest id,
    ''' and updates the matching wps_* field and label. For example, Tag 3 with largest id 7 becomes
    ''' 4, and Tag 7 becomes 1.
    ''' </summary>
    Private Sub boton_material_p(ByVal sender As Button, ByVal e As EventArgs)
        Dim ConsultaHomo As New ConsultasHomologacionSoldador(id_asunto_, _auth_id, id_cliente_)
        ' Tag must hold an integer id; its string is converted implicitly, so a non-numeric Tag
        ' throws here.
        Dim Maxtipt As Integer = sender.Tag.ToString
        Dim maximo_id As Integer
        ' If the name matches none of the four, maximo_id stays 0 and the Tag value is simply
        ' incremented.
        If sender.Name.Contains("material1") Then
            maximo_id = ConsultaHomo.maximoidtabla("gstpr_calidad_homol_probetas", "id_probetas")
        ElseIf sender.Name.Contains("tipoun") Then
            maximo_id = ConsultaHomo.maximoidtabla("gstpr_calidad_homol_tipounion", "id_tipo_union_homologacion")
        ElseIf sender.Name.Contains("diseno") Then
            maximo_id = ConsultaHomo.maximoidtabla("gstpr_calidad_homol_diseño", "id_diseno_homologacion")
        ElseIf sender.Name.Contains("material2") Then
            maximo_id = ConsultaHomo.maximoidtabla("gstpr_calidad_homol_probetas", "id_probetas")
        End If
        If Maxtipt = maximo_id Then
            Maxtipt = 1
        Else
            Maxtipt = Maxtipt + 1
        End If
        If sender.Name.Contains("material1") Then
            wps_material1 = Maxtipt
            ' wps_p1 follows the material id, and btp1 shows the probeta_material value for that
            ' same id.
            wps_p1 = Maxtipt
            sender.Text = ConsultaHomo.Getconsultatabla("gstpr_calidad_homol_probetas", "material", "id_probetas", Maxtipt)
            btp1.Text = ConsultaHomo.Getconsultatabla("gstpr_calidad_homol_probetas", "probeta_material", "id_probetas", Maxtipt)
        ElseIf sender.Name.Contains("tipoun") Then
            wps_tipounion = Maxtipt
            sender.Text = ConsultaHomo.Getconsultatabla("gstpr_calidad_homol_tipounion", "nombre_tipo_union", "id_tipo_union_homologacion", Maxtipt)

        ElseIf sender.Name.Contains("diseno") Then
            wps_diseno = Maxtipt
            sender.Text = ConsultaHomo.Getconsultatabla("gstpr_calidad_homol_diseño", "diseno", "id_diseno_homologacion", Maxtipt)
        ElseIf sender.Name.Contains("material2") Then
            wps_material2 = Maxtipt
            wps_p2 = Maxtipt
            sender.Text = ConsultaHomo.Getconsultatabla("gstpr_calidad_homol_probetas", "material", "id_probetas", Maxtipt)
            btp2.Text = ConsultaHomo.Getconsultatabla("gstpr_calidad_homol_probetas", "probeta_material", "id_probetas", Maxtipt)
        End If

        ' Storing the new id in Tag makes the next click continue from it.
        sender.Tag = Maxtipt
    End Sub
    ''' <summary>
    ''' Flips SI and NO; any other text is left unchanged but is still copied into wps_smaw or
    ''' wps_gtaw below.
    ''' </summary>
    Private Sub boton_si_no(ByVal sender As Button, ByVal e As EventArgs)
        If sender.Text = "SI" Then
            sender.Text = "NO"
        ElseIf sender.Text = "NO" Then
            sender.Text = "SI"

        End If
        ' smaw is tested first, so a name containing both strings updates only wps_smaw.
        If sender.Name.Contains("smaw") Then
            wps_smaw = sender.Text
        ElseIf sender.Name.Contains("gtaw") Then
            wps_gtaw = sender.Text
        End If

    End Sub

    Private Sub TextBox27_TextChanged(sender As Object, e As EventArgs) Handles TextBox27.TextChanged
        ' Emptying the box keeps the previous value; only CheckBox1_CheckedChanged sets the
        ' thickness back to 0.
        If TextBox27.Text <> "" Then
            wps_espesor1 = TextBox27.Text
        End If

    End Sub

    Private Sub TextBox28_TextChanged(sender As Object, e As EventArgs) Handles TextBox28.TextChanged
        If TextBox28.Text <> "" Then
            wps_espesor2 = TextBox28.Text
        End If
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        ' Only the change to checked acts; unchecking leaves both thicknesses at 0 and
        ' wps_espesort at 1 until the boxes are typed in or a WPS is reloaded.
        If CheckBox1.Checked = True Then
            '... ENTONCES LIMPIAR CAJAS E.CAMBIAR ESTADO
            TextBox27.ResetText()
            TextBox28.ResetText()
            wps_espesor1 = 0
            wps_espesor2 = 0
            wps_espesort = 1
        End If
    End Sub

    ''' <summary>
    ''' The button name holds codigo; CInt throws if it is not numeric. Setting SelectedValue
    ''' reloads through ComboBox4_SelectedIndexChanged only when the selection actually changes.
    ''' </summary>
    Private Sub ver_wps_compatible(sender As Button, e As EventArgs)
        '... SELECIONAR CORRESPONDIENTE WPS COMBO
        ComboBox4.SelectedValue = CInt(sender.Name)
    End Sub

    ''' <summary>
    ''' Runs the same load and grid build as the ComboBox4 handler without resetting the PDF viewer,
    ''' and returns Nothing.
    ''' </summary>
    Public Function ko()
        '... MANDAR A COMBOBOX WPS
        idwps = ComboBox4.SelectedValue
        txtwps = ComboBox4.Text
        '... COMPLETAR DATOS WPS
        Dim ConsulWPS As New ConsultasHomologacionSoldador(id_asunto_, _auth_id, id_cliente_)
        TodosDatosWPS = ConsulWPS.GetConsultaWPS(idwps)
        For Each datos As DataRow In TodosDatosWPS.Rows
            '... DATOS material 1
            wps_material1 = datos("n_P_y_grupo")
            btmaterial1.Text = ConsulWPS.Getconsultatabla("gstpr_calidad_homol_probetas", "material", "id_probetas", wps_material1)
            btp1.Text = ConsulWPS.Getconsultatabla("gstpr_calidad_homol_probetas", "probeta_material", "id_probetas", wps_material1)
            btmaterial1.Tag = wps_material1
            '... DATOS ELECTRODOS GTAW SMAW
            wps_gtaw = datos("varilla")
            btgtaw.Text = wps_gtaw
            wps_smaw = datos("electrodo")
            btsmaw.Text = wps_smaw
            '... DATOS TIPO UNION - DISENO
            wps_tipounion = datos("tipounion")
            bttipoun.Text = ConsulWPS.Getconsultatabla("gstpr_calidad_homol_tipounion", "nombre_tipo_union", "id_tipo_union_homologacion", wps_tipounion)
            bttipoun.Tag = wps_tipounion
            '... DATOS DISENO
            wps_diseno = datos("disenounion")
            btdiseno.Text = ConsulWPS.Getconsultatabla("gstpr_calidad_homol_diseño", "diseno", "id_diseno_homologacion", wps_diseno)
            btdiseno.Tag = wps_diseno
            '... DATOS ESPESOR 1 - 2 HOMOLOGADO.
            If Not IsDBNull(datos("espesor1")) Then
                wps_espesor1 = datos("espesor1")
                TextBox27.Text = wps_espesor1
                CheckBox1.Checked = False
                wps_espesort = 0
            Else
                wps_espesort = datos("e_todos")
                CheckBox1.Checked = True
            End If
            If Not IsDBNull(datos("espesor2")) Then
                wps_espesor2 = datos("espesor2")
                TextBox28.Text = wps_espesor2
                CheckBox1.Checked = False
                wps_espesort = 0
            Else
                wps_espesort = datos("e_todos")
                ' Here the box ends checked whenever espesor2 is null: with espesor1 present it
                ' was unchecked just above, so CheckBox1_CheckedChanged runs, clears TextBox27,
                ' zeroes both thicknesses and sets wps_espesort to 1 over the e_todos just read.
                CheckBox1.Checked = True
            End If

            '... DATOS material 2
            wps_material2 = datos("n_P_y_grupo_2")
            btmaterial2.Text = ConsulWPS.Getconsultatabla("gstpr_calidad_homol_probetas", "material", "id_probetas", wps_material2)
            btp2.Text = ConsulWPS.Getconsultatabla("gstpr_calidad_homol_probetas", "probeta_material", "id_probetas", wps_material2)
            btmaterial2.Tag = wps_material2
        Next
        '... ELIMINAR CONTROLES TLP DE SPLITCONATINER 6
        Dim i As Integer = SplitContainer6.Panel2.Controls.Count - 1
        Dim ctrl As Control
        While i >= 0
            ctrl = SplitContainer6.Panel2.Controls(i)
            If TypeOf ctrl Is TableLayoutPanel Then
                SplitContainer6.Panel2.Controls.Remove(ctrl)
            End If
            i -= 1
        End While

        '... CREAR TLP
        Dim tlp As New TableLayoutPanel()
        tlp.Name = "tlp_crear_uniones"
        tlp.Dock = DockStyle.Fill
        tlp.AutoScroll = True
        SplitContainer6.Panel2.Controls.Add(tlp)
        '... ESTABLECER TANO ALTO Y ANCHO DEL TLP
        Dim wpanel As Integer = Integer.Parse(SplitContainer6.Panel2.Height)
        Dim hpanel As Integer = Integer.Parse(SplitContainer6.Panel2.Width)
        '... CARGAR WPS COMPATIBLES
        Todoswpscompatibles = ConsulWPS.compatibilidad_procedimientos(idwps, wps_material1, wps_gtaw, wps_smaw, wps_tipounion, wps_diseno, wps_material2, wps_espesort, wps_espesor1, wps_espesor2)
        Dim cantidad_wps_compatibles As Integer = Todoswpscompatibles.Rows.Count
        Dim trows As Integer = Math.Floor(cantidad_wps_compatibles / 5) + 1
        '... AGREGAR COLUMNAS
        tlp.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, (hpanel - 10) / 5))
        tlp.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, (hpanel - 10) / 5))
        tlp.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, (hpanel - 10) / 5))
        tlp.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, (hpanel - 10) / 5))
        tlp.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, (hpanel - 10) / 5))
        '... AGREGAR FILAS
        Dim n_row As Integer = 0
        Dim n_cols As Integer = 0

        For Each datos As DataRow In Todoswpscompatibles.Rows
            tlp.RowStyles.Add(New RowStyle(SizeType.Absolute, (((wpanel - (2 * trows))) / trows)))
            Dim boton_wps As New Button()

            boton_wps.Name = datos("codigo")
            boton_wps.Text = datos("nombre")
            boton_wps.Dock = DockStyle.Fill
            boton_wps.Margin = New Padding(1)
            AddHandler boton_wps.Click, AddressOf ver_wps_compatible
            tlp.Controls.Add(boton_wps, n_cols, n_row)
            If n_cols < 4 Then
                n_cols = n_cols + 1
            Else
                n_cols = 0
                If n_row < trows Then
                    n_row = n_row + 1
                Else
                    n_row = 0
                End If

            End If

        Next


    End Function

    ''' <summary>
    ''' Replaces the welder grid in SplitContainer8.Panel1 with a new one bound to GetEmpleados2 for
    ''' the date in DateTimePicker1, then colours each row by how many days remain until the date in
    ''' its seventh column.
    ''' </summary>
    Private Sub DtgSoldadores()
        '... ELIMINAR CONTROLES DE SPLITCONTAINER 8
        Dim i As Integer = (SplitContainer8.Panel1.Controls.Count - 1)
        Dim ctrl As Control
        While i >= 0
            ctrl = SplitContainer8.Panel1.Controls(i)
            If TypeOf ctrl Is DataGridView Then
                Dim dtgsoldador As DataGridView = ctrl
                ' The configurar_dtg handler is detached before disposal, so the old grid keeps no
                ' subscription to it.
                RemoveHandler dtgsoldador.DataBindingComplete, New DataGridViewBindingCompleteEventHandler(AddressOf configurar_dtg)
                SplitContainer8.Panel1.Controls.Remove(dtgsoldador)
                dtgsoldador.Dispose()


            End If

            i -= 1
        End While


        Dim consultar As New ConsultasHomologacionSoldador(id_asunto_, _auth_id, id_cliente_)
        ' The picker date is passed as a yyyy-MM-dd string, together with -1 as the first
        ' argument.
        Dim fec As String = DateTimePicker1.Value.ToString("yyyy-MM-dd")
        TodosEmpleados3 = consultar.GetEmpleados2(-1, fec)
        Dim dtg_soldador As New DataGridView

        ' Attached before DataSource is set, so configurar_dtg sees the first binding.
        AddHandler dtg_soldador.DataBindingComplete, New DataGridViewBindingCompleteEventHandler(AddressOf configurar_dtg)

        'AGREGAR EL Bindingsource
        Dim sourceEmpleados3 As New BindingSource()
        sourceEmpleados3.DataSource = TodosEmpleados3
        dtg_soldador.Name = "dtg_Soldadores"
        'AGREGAR EL SOURCE AL DTG
        dtg_soldador.DataSource = sourceEmpleados3
        'AGREGA EL DTG AL SPLITCONTAINER 8
        SplitContainer8.Panel1.Controls.Add(dtg_soldador)
        'AGREGA EVENTO DE DOBLE CLIC

        AddHandler dtg_soldador.CellMouseDoubleClick, AddressOf Consulta_Homologaciones_Soldador
        dtg_soldador.Dock = DockStyle.Fill
        dtg_soldador.AllowUserToResizeColumns = True
        dtg_soldador.AllowUserToAddRows = True


        dtg_soldador.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        ' Every row starts PaleGreen; only a date within 20 days or already reached changes the
        ' colour.
        For Each dgSoldadores As DataGridViewRow In dtg_soldador.Rows

            dgSoldadores.DefaultCellStyle.BackColor = Color.PaleGreen
            ' Or evaluates both tests; a DBNull or Nothing cell leaves the row green.
            If IsDBNull(dgSoldadores.Cells(6).Value) Or IsNothing(dgSoldadores.Cells(6).Value) Then
            Else
                ' Whole days from today to the cell date, parsed from the cell value; a date 15
                ' days ahead gives 15.
                Dim diaspara As Integer = DateDiff("d", Now.Date, Date.Parse(dgSoldadores.Cells(6).Value))
                ' Is < 1 covers today and every past date; values above 20 match no case and stay
                ' PaleGreen, so 15 days gives PaleGoldenrod.
                Select Case diaspara
                    Case Is < 1
                        dgSoldadores.DefaultCellStyle.BackColor = Color.Red
                    Case 1 To 10
                        dgSoldadores.DefaultCellStyle.BackColor = Color.OrangeRed
                    Case 11 To 20
                        dgSoldadores.DefaultCellStyle.BackColor = Color.PaleGoldenrod
                End Select
            End If
        Next
    End Sub

End Class
