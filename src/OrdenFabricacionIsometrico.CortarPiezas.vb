' Splits stock material into cut pieces for a fabrication order. On load it fills the order,
' asunto, pipe-fitter, material and isometric lists through Consultas_OrdenFabricacion, and calls
' Quitar_Reserva_material_antes_asignar(-1, -1), which it calls again when the form closes.
' Button112 and Button113 pick one of two cutting modes by setting the shared flags pz_iguales and
' pz_amedida, and both reveal the inputs Button111 reads. Button111 turns each selected grid row
' into a set of despiece lines, numbered by kind from 1 to 6. Button111 and Button5 both end by
' refreshing the grid through llenar_despiece.
Imports MySqlConnector

Partial Public Class OrdenFabricacionIsometrico
    Inherits System.Windows.Forms.Form

    Private Sub OrdenFabricacionIsometrico_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Maximized

        Me.SplitContainer9.Panel2Collapsed = True

        ' The handler is attached in code, so each Load adds one more subscription to
        ' DataGridView1.CellFormatting.
        AddHandler DataGridView1.CellFormatting, AddressOf dgv_CellFormatting_estado_despiece

        Dim consultas As New Consultas_OrdenFabricacion(id_asunto, _auth_id, id_cliente, _obra_generica)
        consultas.Quitar_Reserva_material_antes_asignar(-1, -1)

        todosasuntos = consultas.GetAsunto()
        TodosIsometrico = consultas.GetTodosIsometricos()
        todosOrdenFabricacion = consultas.GetOrdenFabricacion()
        ' The pipe-fitter list is fetched once, for the date DateTimePicker1 holds at load.
        todosResponsables = consultas.GetTuberos(DateTimePicker1.Value.ToString("yyyy-MM-dd"))

        ComboBox6.DataSource = todosOrdenFabricacion
        ComboBox6.DisplayMember = "nombre"
        ComboBox6.ValueMember = "codigo"
        ' Selects the last order in the list; with an empty list this is -1, which leaves nothing
        ' selected.
        ComboBox6.SelectedIndex = ComboBox6.Items.Count - 1

        ComboBox4.DataSource = todosasuntos
        ComboBox4.DisplayMember = "nombre"
        ComboBox4.ValueMember = "codigo"
        ' SelectedValue matches against ValueMember, so this line needs the DataSource and
        ' ValueMember set above it.
        ComboBox4.SelectedValue = id_asunto

        ComboBox13.DataSource = todosResponsables
        ComboBox13.DisplayMember = "nombre"
        ComboBox13.ValueMember = "codigo"

        ' Runs the Button5 handler once, which flips filtro_asunto and loads the material list for
        ' the new state.
        Button5.PerformClick()

        ' Detaching the handler keeps the DataSource assignment from firing
        ' ComboBox1_SelectedIndexChanged while the list is bound.
        RemoveHandler ComboBox1.SelectedIndexChanged, AddressOf ComboBox1_SelectedIndexChanged
        ComboBox1.DataSource = TodosIsometrico
        ComboBox1.DisplayMember = "cod_isometrico"
        ComboBox1.ValueMember = "id_isometrico"
        AddHandler ComboBox1.SelectedIndexChanged, AddressOf ComboBox1_SelectedIndexChanged

    End Sub

    Private Sub OrdenFabricacionIsometrico_Closed(sender As Object, e As EventArgs) Handles Me.Closed

        Dim consultas As New Consultas_OrdenFabricacion(id_asunto, _auth_id, id_cliente, _obra_generica)


        ' Repeats the call with -1, -1 that Load makes.
        consultas.Quitar_Reserva_material_antes_asignar(-1, -1)

    End Sub

    Private Sub Button112_Click(sender As Object, e As EventArgs) Handles Button112.Click

        ' pz_iguales and pz_amedida are kept opposite, and Button111 branches on them. This mode
        ' shows both the quantity and the length boxes.
        pz_iguales = 1
        Button112.BackColor = Color.Navy
        Button112.ForeColor = Color.White

        pz_amedida = 0
        Button113.BackColor = SystemColors.Control
        Button113.ForeColor = Color.Black

        TextBox70.Visible = True
        TextBox71.Visible = True
        Button111.Visible = True

    End Sub

    Private Sub Button113_Click(sender As Object, e As EventArgs) Handles Button113.Click

        pz_iguales = 0
        Button112.BackColor = SystemColors.Control
        Button112.ForeColor = Color.Black

        pz_amedida = 1
        Button113.BackColor = Color.Navy
        Button113.ForeColor = Color.White

        ' In this mode only the length is asked for, and Button111 always cuts a single piece.
        TextBox70.Visible = False
        TextBox71.Visible = True
        Button111.Visible = True

    End Sub

    Private Sub Button111_Click(sender As Object, e As EventArgs) Handles Button111.Click

        Dim consultas As New Consultas_OrdenFabricacion(id_asunto, _auth_id, id_cliente, _obra_generica)

        ' When no row is selected, the loop does nothing, but the grid is still refreshed and the
        ' mode is reset.
        For Each item In DataGridView1.SelectedRows

            If pz_iguales = 1 Then
                ' Both boxes are read again for each row, so an empty box stops the run at the
                ' first row, before any line is written.
                If TextBox70.Text = "" Or TextBox71.Text = "" Then
                    MsgBox("Introduzca cantidad y medidas")
                    Exit Sub
                Else
                    nueva_pz = Decimal.Parse(TextBox70.Text)
                End If
            End If

            If pz_amedida = 1 Then
                If TextBox71.Text = "" Then
                    MsgBox("Introduzca medidas")
                    Exit Sub
                Else
                    nueva_pz = Decimal.Parse(1)
                End If
            End If

            id_elementolista = DataGridView1.Rows(item.index).Cells(1).Value
            id_despiece = DataGridView1.Rows(item.index).Cells(0).Value
            ud_disponible = Decimal.Parse(DataGridView1.Rows(item.index).Cells(6).Value)
            estandar = Decimal.Parse(DataGridView1.Rows(item.index).Cells(7).Value)
            ' A dot becomes a comma, so a dot typed as the decimal point parses under a culture
            ' that uses a comma. For example, "1400.5" is read as 1400,5.
            largo = Decimal.Parse(TextBox71.Text.Replace(".", ","))

            ' Pieces that fit in one standard bar, rounded down. For example, 6000 / 1400 = 4.28
            ' gives 4.
            pz_ud_disp = Int(estandar / largo)

            ' More pieces than one bar holds, so several bars are cut.
            If (nueva_pz > pz_ud_disp) Then

                ' Bars left whole: 5 bars, 10 pieces, 4 per bar cut 3 bars, so 2 are left.
                pz_enteras = System.Convert.ToInt32(ud_disponible - Math.Ceiling(nueva_pz / pz_ud_disp))
                ' Offcut that each fully used bar leaves. For example, 6000 - 4*1400 = 400.
                resto = estandar - (pz_ud_disp * largo)
                ' Offcut of the last bar cut: what the cut bars leave over the pieces and the full bars'
                ' offcuts. For example, 3*6000 - 10*1400 - 2*400 = 3200; 0 when the full bars hold all.
                ult_resto = (ud_disponible - pz_enteras) * estandar - nueva_pz * largo - Int(nueva_pz / pz_ud_disp) * resto

                'Primera linea partida 1
                consultas.despiece(1, id_elementolista, nueva_pz, largo, id_despiece, estandar, pz_enteras, pz_resto, resto, ult_resto)

                'Si hay pz_enteras y restos (evitar insertar linea entera con res y sin pz y sin res)
                If pz_enteras > 0 Then
                    'Segunda linea partida linea completa
                    consultas.despiece(2, id_elementolista, nueva_pz, largo, id_despiece, estandar, pz_enteras, pz_resto, resto, ult_resto)
                End If

                'Tercera linea partida largo menor resto (línea corta)
                If Not resto = 0 Then
                    ' Bars cut to full capacity. For example, Int(10 / 4) = 2 bars, each leaving
                    ' resto.
                    pz_resto = Int(nueva_pz / pz_ud_disp)
                    consultas.despiece(3, id_elementolista, nueva_pz, largo, id_despiece, estandar, pz_enteras, pz_resto, resto, ult_resto)
                End If

                'Cuarta linea partida resto entero para la ultima pieza
                If Not ult_resto = 0 Then
                    ' Written only when the last bar cut leaves a nonzero offcut.
                    consultas.despiece(4, id_elementolista, nueva_pz, largo, id_despiece, estandar, pz_enteras, pz_resto, resto, ult_resto)
                End If

            Else
                'Pieza sin restos largo pedido es menor que largo estandar
                resto = estandar - (nueva_pz * largo)
                ' Flags whether the single bar leaves an offcut. For example, 3 pieces of 1400
                ' from 6000 leave 1800, so pz_resto is 1.
                pz_resto = IIf(resto = 0, 0, 1)
                ' One bar is used and the rest stay whole. For example, 5 bars leave 4.
                pz_enteras = System.Convert.ToInt32(ud_disponible - 1)

                'Quinta linea partida pieza no partida
                consultas.despiece(5, id_elementolista, nueva_pz, largo, id_despiece, estandar, pz_enteras, pz_resto, resto, ult_resto)
                ' The bars left whole, as the several-bar cut writes them.
                If pz_enteras > 0 Then consultas.despiece(2, id_elementolista, nueva_pz, largo, id_despiece, estandar, pz_enteras, pz_resto, resto, ult_resto)
                If pz_resto = 1 Then
                    'Sexta linea partida pieza y resto
                    consultas.despiece(6, id_elementolista, nueva_pz, largo, id_despiece, estandar, pz_enteras, pz_resto, resto, ult_resto)
                End If

            End If

        Next

        ' The grid is reloaded once, after every selected row has been written.
        llenar_despiece()

        ' The mode is cleared, so the next cut needs a mode chosen again.
        pz_iguales = 0
        Button112.BackColor = SystemColors.Control
        Button112.ForeColor = Color.Black

        pz_amedida = 0
        Button113.BackColor = SystemColors.Control
        Button113.ForeColor = Color.Black

        TextBox70.Visible = False
        TextBox71.Visible = False
        Button111.Visible = False

    End Sub

    Private Sub Button5_Click(sender As Button, e As EventArgs) Handles Button5.Click

        Dim consultas As New Consultas_OrdenFabricacion(id_asunto, _auth_id, id_cliente, _obra_generica)

        ' Each click toggles between the materials of the selected asunto and the list fetched
        ' with -1.
        If filtro_asunto = 0 Then
            filtro_asunto = 1
            sender.BackColor = Color.PaleGreen
            todoslistaMateriales = consultas.GetMateriales(ComboBox4.SelectedValue)
        ElseIf filtro_asunto = 1 Then
            filtro_asunto = 0
            sender.BackColor = SystemColors.Control
            todoslistaMateriales = consultas.GetMateriales(-1)
        End If

        ComboBox5.DataSource = todoslistaMateriales
        ComboBox5.DisplayMember = "nombre"
        ComboBox5.ValueMember = "codigo"


        ' The grid is refreshed so it follows the material list just loaded.
        llenar_despiece()

    End Sub

End Class
