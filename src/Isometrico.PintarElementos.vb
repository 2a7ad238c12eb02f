Partial Public Class Isometrico
    Inherits System.Windows.Forms.Form

    Private Sub pintar_elemento_en_formulario()

        ' Walks backwards because disposing a control also removes it from Panel28.Controls, which
        ' would shift the remaining indexes in a forward loop.
        For i As Integer = Panel28.Controls.Count - 1 To 0 Step -1
            Dim c As Control = Panel28.Controls(i)
            ' The font is read before Dispose so it can still be released once the control is
            ' gone.
            Dim f As Font = c.Font
            If TypeOf c Is PictureBox AndAlso DirectCast(c, PictureBox).Image IsNot Nothing Then
                DirectCast(c, PictureBox).Image.Dispose()
            End If
            ' Reference comparison: a control with no font of its own reports the panel's font,
            ' which the panel still uses, so only fonts created with New Font below are disposed
            ' here on the next redraw.
            Dim heredada As Boolean = f Is Panel28.Font
            c.Dispose()
            If Not heredada Then f.Dispose()
        Next
        ' Empties anything the disposal loop left behind, so each call starts from an empty panel.
        Panel28.Controls.Clear()

        ' _left is the fixed x of every block, _top is the y where the current element's image
        ' starts, and _top_unidad_peso is the running y of the right-hand column, which grows by
        ' 23 px per line.
        Dim _top As Integer = 10
        Dim _left As Integer = 15

        Dim _top_unidad_peso As Integer = 0
        Dim _fuente As Double = 9.75

        ' Built with the session values and used only to look up the image file for each row's
        ' id_tipo.
        Dim dtv_isometricos As New Consultas_soportes(_asunto, _auth_id, id_cliente)

        Dim id_elemento_soporte_aux As Integer = 0
        Dim id_variable_aux As Integer = 0

        ' Rows for one element, and for one variable within it, must be consecutive; each id is
        ' compared only with the previous row, so a return to an earlier element id draws a fresh
        ' block.
        For Each dr As Object In todosdatosfabricacion.Rows

            Dim id_soporte As Integer = dr("id_soporte")
            Dim id_tipo As Integer = dr("id_tipo")
            Dim id_elemento_soporte As String = dr("id_elemento_soporte")

            'agrego imagen
            Dim ruta_imagen_variable As String = dtv_isometricos.Get_imagen_elemento(id_tipo)

            ' A new element block starts whenever this row's element id differs from the last one
            ' drawn; the first row always starts one because the tracker begins at 0.
            If (dr("id_elemento_soporte") <> id_elemento_soporte_aux) Then
                'cambio el elemento, leo todas las variables posibles

                If _top < _top_unidad_peso Then
                    ' Moves the next block below the previous one's right column, e.g. 10 (start)
                    ' -> unidades 33 -> peso 56 -> two variables 79 and 102 -> cursor 125, so the
                    ' next element begins at _top 148.
                    _top = _top_unidad_peso + 23
                End If

                ' Key format is "element_type"; duplicates are skipped so the weight pass runs
                ' once per pair.
                If (Not elemento_a_pesar.Contains(id_elemento_soporte & "_" & id_tipo)) Then
                    elemento_a_pesar.Add(id_elemento_soporte & "_" & id_tipo)
                End If


                Dim PictureBox_estado As New PictureBox
                ' Control names follow "element_XX_id_suffix"; the weight pass near the end of
                ' this method splits these names on "_", so element ids must not contain an
                ' underscore.
                PictureBox_estado.Name = id_elemento_soporte & "_PB_" & dr("id_tipo") & "_imagen"
                PictureBox_estado.Height = 120
                PictureBox_estado.Width = 140
                PictureBox_estado.Location = New Point(_left, _top)
                PictureBox_estado.Visible = True
                PictureBox_estado.SizeMode = PictureBoxSizeMode.StretchImage
                ' The loaded image stays owned by this PictureBox and is disposed by the cleanup
                ' loop on the next call.
                PictureBox_estado.Image = System.Drawing.Image.FromFile(ruta_imagen_variable)
                ' The image and type label take no font of their own, so they inherit Panel28's
                ' font and are never disposed by the cleanup loop.
                AddHandler PictureBox_estado.DoubleClick, AddressOf PictureBox_DoubleClick
                Panel28.Controls.Add(PictureBox_estado)


                Dim Label_estado As New Label
                Label_estado.Name = id_elemento_soporte & "_LB_" & dr("id_tipo") & "_etiqueta"
                Label_estado.Height = 24
                Label_estado.Width = 90
                Label_estado.Location = New Point(_left + 150, _top)
                Label_estado.Visible = True
                Label_estado.Text = dr("tipo_elemento")
                Panel28.Controls.Add(Label_estado)

                Dim TextBox_estado As New TextBox
                ' This textbox is named by id_prontuario rather than id_tipo, unlike the image and
                ' label above.
                TextBox_estado.Name = id_elemento_soporte & "_TB_" & dr("id_prontuario") & "_elemento"
                TextBox_estado.Height = 24
                TextBox_estado.Width = 60
                TextBox_estado.Location = New Point(_left + 240, _top)
                TextBox_estado.Visible = True
                ' Display only: the definition text is shown disabled.
                TextBox_estado.Enabled = False
                TextBox_estado.Text = dr("definicion")
                TextBox_estado.Font = New Font(False, _fuente, FontStyle.Regular, GraphicsUnit.Pixel)
                Panel28.Controls.Add(TextBox_estado)

                ' The unidades line sits one 23 px step below the header line.
                _top_unidad_peso = _top + 23


                Dim Label_unidad As New Label
                Label_unidad.Name = id_elemento_soporte & "_LB_0_unidades"
                Label_unidad.Height = 24
                Label_unidad.Width = 50
                Label_unidad.Location = New Point(_left + 150, _top_unidad_peso)
                Label_unidad.Visible = True
                Label_unidad.Text = "unidades"
                Label_unidad.TextAlign = ContentAlignment.TopRight
                Label_unidad.Font = New Font(False, _fuente, FontStyle.Regular, GraphicsUnit.Pixel)
                ' Both value textboxes start disabled; double-clicking the label hands off to
                ' TextBox_enabled.
                AddHandler Label_unidad.DoubleClick, AddressOf TextBox_enabled
                Panel28.Controls.Add(Label_unidad)

                Dim TextBox_unidades As New TextBox
                TextBox_unidades.Name = id_elemento_soporte & "_TB_0_unidades"
                TextBox_unidades.Height = 24
                TextBox_unidades.Width = 60
                TextBox_unidades.Location = New Point(_left + 240, _top_unidad_peso)
                TextBox_unidades.Visible = True
                ' "N2" renders the number with two decimals, e.g. 3 becomes "3.00".
                TextBox_unidades.Text = Format(dr("unidades"), "N2")
                TextBox_unidades.Font = New Font(False, _fuente, FontStyle.Regular, GraphicsUnit.Pixel)
                TextBox_unidades.Enabled = False
                Panel28.Controls.Add(TextBox_unidades)

                _top_unidad_peso = _top_unidad_peso + 23

                Dim Label_peso As New Label
                Label_peso.Name = id_elemento_soporte & "_LB_0_peso_"
                Label_peso.Height = 24
                Label_peso.Width = 50
                Label_peso.Location = New Point(_left + 150, _top_unidad_peso)
                Label_peso.Visible = True
                Label_peso.TextAlign = ContentAlignment.TopRight
                Label_peso.Font = New Font(False, _fuente, FontStyle.Regular, GraphicsUnit.Pixel)
                AddHandler Label_peso.DoubleClick, AddressOf TextBox_enabled
                Label_peso.Text = "Peso"
                Panel28.Controls.Add(Label_peso)

                Dim TextBox_peso As New TextBox
                ' Splitting this name on "_" gives element, "TB", "0", "peso", value; the "peso"
                ' in fourth position is what the weight pass searches for.
                TextBox_peso.Name = id_elemento_soporte & "_TB_0_peso_" & dr("peso")
                TextBox_peso.Height = 24
                TextBox_peso.Width = 60
                TextBox_peso.Location = New Point(_left + 240, _top_unidad_peso)
                TextBox_peso.Visible = True
                TextBox_peso.Font = New Font(False, _fuente, FontStyle.Regular, GraphicsUnit.Pixel)
                TextBox_peso.Enabled = False
                ' Whatever is written here is tested later: text that does not parse as a Decimal
                ' gets replaced by a calculated weight.
                TextBox_peso.Text = Format(dr("peso_pz"), "N2")
                Panel28.Controls.Add(TextBox_peso)

                ' id_variable_aux goes back to 0 so the first variable of the new element is
                ' always drawn, except one whose id is itself 0, which then matches and draws
                ' nothing.
                id_elemento_soporte_aux = dr("id_elemento_soporte")
                id_variable_aux = 0
                ' Leaves the cursor one step below the peso line, where the first variable line
                ' goes.
                _top_unidad_peso = _top_unidad_peso + 23

            End If

            ' This is also compared only with the previous row, and the last id is reset when
            ' the element changes.
            If (dr("id_variable") <> id_variable_aux) Then

                Dim Label_estado As New Label
                ' Label and textbox for a variable share the "element_idvar_name" suffix,
                ' differing only in LB/TB.
                Label_estado.Name = id_elemento_soporte & "_LB_" & dr("id_variable") & "_" & dr("nombre_variable")
                Label_estado.Height = 24
                Label_estado.Width = 50
                Label_estado.Location = New Point(_left + 150, _top_unidad_peso)
                Label_estado.Visible = True
                Label_estado.Text = dr("nombre_variable")
                Label_estado.TextAlign = ContentAlignment.TopRight
                AddHandler Label_estado.DoubleClick, AddressOf TextBox_enabled
                Label_estado.Font = New Font(False, _fuente, FontStyle.Regular, GraphicsUnit.Pixel)

                Panel28.Controls.Add(Label_estado)

                Dim TextBox_estado As New TextBox
                TextBox_estado.Name = id_elemento_soporte & "_TB_" & dr("id_variable") & "_" & dr("nombre_variable")
                TextBox_estado.Height = 24
                TextBox_estado.Width = 60
                TextBox_estado.Location = New Point(_left + 240, _top_unidad_peso)
                TextBox_estado.Visible = True
                TextBox_estado.Enabled = False

                ' Finds the column whose name equals this row's nombre_variable and shows that
                ' column's value from the same row; if no column matches, the textbox stays empty.
                For Each Col As DataColumn In todosdatosfabricacion.Columns
                    If Col.ColumnName = dr("nombre_variable") Then
                        Dim ordinal As Integer = Col.Ordinal
                        ' DBNull becomes an empty string; IIf evaluates both branches, which is
                        ' harmless here because reading the cell does not throw.
                        TextBox_estado.Text = IIf(IsDBNull(dr(ordinal)), "", dr(ordinal))
                    End If
                Next

                ' Unlike the header textboxes, variable textboxes react to losing focus through
                ' TextBox_Valor_Variable_Change.
                AddHandler TextBox_estado.LostFocus, AddressOf TextBox_Valor_Variable_Change
                TextBox_estado.Font = New Font(False, _fuente, FontStyle.Regular, GraphicsUnit.Pixel)

                Panel28.Controls.Add(TextBox_estado)

                ' Each variable adds one 23 px line, which is why the next element's _top depends
                ' on how many variables were drawn.
                _top_unidad_peso = _top_unidad_peso + 23

                id_variable_aux = dr("id_variable")
            End If


        Next

        'rellenar peso por metro
        For Each coincidencia As Object In elemento_a_pesar
            ' Reverses the "element_type" key built above, e.g. "12_4" gives element 12 and type
            ' 4.
            Dim id_elem_sop As Integer = CInt(coincidencia.ToString.Split("_")(0))
            Dim id_tipo_coincidense As Integer = CInt(coincidencia.ToString.Split("_")(1))

            For Each control_aux As Control In Panel28.Controls
                If TypeOf control_aux Is TextBox Then
                    Dim controlTxt = DirectCast(control_aux, TextBox)
                    ' Matches the weight textbox of this element, e.g. "12_TB_0_peso_3.5" splits
                    ' into 12, TB, 0, peso, 3.5; the first part is a string compared with an
                    ' integer, which VB converts before comparing.
                    If controlTxt.Name.Split("_")(0) = id_elem_sop And controlTxt.Name.Split("_")(3) = "peso" Then


                        Dim strcheck As String = controlTxt.Text
                        Dim dnum As Decimal = 0
                        ' TryParse gives True (-1 as a number); negating gives 1 and False gives
                        ' 0, so after conversion back to Boolean the value equals TryParse's own
                        ' result.
                        Dim blnIsNumeric As Boolean = -Decimal.TryParse(strcheck, dnum)

                        If blnIsNumeric = False Then
                            ' Only a non-numeric weight is replaced, so a weight already present
                            ' in the data is kept.
                            controlTxt.Text = GetCalculoPeso(id_elem_sop, id_tipo_coincidense)
                        End If


                    End If
                End If
            Next

        Next

        ' The list is a shared field, so it is emptied here to keep keys from one redraw out of
        ' the next.
        elemento_a_pesar.Clear()


    End Sub

    Private Sub DataGridView18_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView18.CellDoubleClick
        ' Row index -1 is the header row, which carries no product.
        If e.RowIndex < 0 Then Exit Sub
        ' The first cell must hold a value convertible to an Integer product id.
        Dim _producto As Integer = DataGridView18.Rows(e.RowIndex).Cells(0).Value
        Dim _rellenar_iso As New Panel_Nuevo_Isometrico(_asunto, _auth_id, id_cliente)
        ' The panel object is created fresh on each double-click with the same session values as
        ' this form.
        _rellenar_iso.rellenar_isometricosRev(_producto)
    End Sub

    Private Sub DataGridView19_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView19.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Dim _producto As Integer = DataGridView19.Rows(e.RowIndex).Cells(0).Value
        ' The second cell is read as an Integer and passed as the date filter together with the
        ' product.
        Dim _fecha As Integer = DataGridView19.Rows(e.RowIndex).Cells(1).Value

        Dim _rellenar_iso As New Panel_Nuevo_Isometrico(_asunto, _auth_id, id_cliente)
        _rellenar_iso.rellenar_isometricosRevFiltros(_producto, _fecha)
    End Sub

    Private Sub DataGridView19_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView19.KeyDown
        ' Escape only hides the grid; its rows and data stay as they were.
        If (e.KeyData = Keys.Escape) Then
            DataGridView19.Visible = False
        End If
    End Sub

    Private Sub DataGridView21_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView21.KeyDown
        If (e.KeyData = Keys.Escape) Then
            DataGridView21.Visible = False
        End If
    End Sub

    Private Sub Button100_Click(sender As Object, e As EventArgs) Handles Button100.Click
        ' ventana = Me gives the helper a reference back to this form.
        Dim _listas As New Materiales_Produccion(_asunto, _auth_id, id_cliente) With {.ventana = Me}

        ' Unbinding and removing all columns first keeps repeated clicks from stacking duplicate
        ' columns.
        DataGridView22.DataSource = Nothing
        DataGridView22.Columns.Clear()

        ' With auto-generation off, only the columns defined below appear, bound by
        ' DataPropertyName.
        DataGridView22.AutoGenerateColumns = False

        ' Each lookup list is kept in a form field and wrapped in its own BindingSource so each
        ' combo column gets an independent position.
        todosTipoMaterialesCliente = _listas.GetTipo_materialesCliente()
        Dim bdSourceTipoMaterialesCliente As New BindingSource
        bdSourceTipoMaterialesCliente.DataSource = todosTipoMaterialesCliente

        todosTipoUnion = _listas.GetTipoUnion()
        Dim bdSourceTipoUnion As New BindingSource
        bdSourceTipoUnion.DataSource = todosTipoUnion

        todosDiametro = _listas.GetDiametro()
        Dim bdSourceDiametro As New BindingSource
        bdSourceDiametro.DataSource = todosDiametro

        todosSchedule = _listas.GetSchedule()
        Dim bdSourceSchedule As New BindingSource
        bdSourceSchedule.DataSource = todosSchedule

        todosRating = _listas.GetRating()
        Dim bdSourceRating As New BindingSource
        bdSourceRating.DataSource = todosRating

        todosClasesMateriales = _listas.GetClasesMateriales()
        Dim bdSourceClasesMateriales As New BindingSource
        bdSourceClasesMateriales.DataSource = todosClasesMateriales

        todosUnidadesMedida = _listas.GetUnidadesMedida()
        Dim bdSourceUnidadesMedida As New BindingSource
        bdSourceUnidadesMedida.DataSource = todosUnidadesMedida


        Dim IdColumn As New DataGridViewTextBoxColumn
        IdColumn.Name = "id_material"
        IdColumn.DataPropertyName = "id_material"
        IdColumn.Width = 50
        IdColumn.Visible = False
        DataGridView22.Columns.Add(IdColumn)

        Dim newCodcliColumn As New DataGridViewTextBoxColumn
        newCodcliColumn.Name = "Cod_cliente"
        newCodcliColumn.DataPropertyName = "Cod_cliente"
        newCodcliColumn.Width = 120
        newCodcliColumn.Visible = True
        DataGridView22.Columns.Add(newCodcliColumn)

        Dim newDescripcionColumn As New DataGridViewTextBoxColumn
        newDescripcionColumn.Name = "Descripcion"
        newDescripcionColumn.DataPropertyName = "Descripcion"
        newDescripcionColumn.Width = 475
        newDescripcionColumn.Visible = True
        DataGridView22.Columns.Add(newDescripcionColumn)

        Dim newClienteColumn As New DataGridViewTextBoxColumn
        newClienteColumn.Name = "Cliente"
        newClienteColumn.DataPropertyName = "Cliente"
        newClienteColumn.Width = 50
        newClienteColumn.Visible = False
        DataGridView22.Columns.Add(newClienteColumn)


        Dim newMaterialSolvirelColumn As New DataGridViewTextBoxColumn
        newMaterialSolvirelColumn.Name = "Material_Solvirel"
        newMaterialSolvirelColumn.DataPropertyName = "Material_Solvirel"
        newMaterialSolvirelColumn.Width = 350
        newMaterialSolvirelColumn.ReadOnly = True
        DataGridView22.Columns.Add(newMaterialSolvirelColumn)


        ' Tipo stores and shows the same "tipo" text, while the combos that follow store "codigo"
        ' and show "nombre".
        Dim newTipo As New DataGridViewComboBoxColumn
        newTipo.Name = "Tipo"
        newTipo.DataPropertyName = "Tipo"
        newTipo.AutoComplete = True
        newTipo.DataSource = bdSourceTipoMaterialesCliente
        newTipo.DisplayMember = "tipo"
        newTipo.ValueMember = "tipo"
        newTipo.Width = 100
        DataGridView22.Columns.Add(newTipo)

        Dim newTipo_union As New DataGridViewComboBoxColumn
        newTipo_union.Name = "tipo_union"
        newTipo_union.DataPropertyName = "tipo_union"
        newTipo_union.AutoComplete = True
        newTipo_union.DataSource = bdSourceTipoUnion
        newTipo_union.DisplayMember = "nombre"
        newTipo_union.ValueMember = "codigo"
        newTipo_union.Width = 75
        DataGridView22.Columns.Add(newTipo_union)

        Dim newDiametro As New DataGridViewComboBoxColumn
        newDiametro.Name = "Diametro"
        newDiametro.DataPropertyName = "Diametro"
        newDiametro.AutoComplete = True
        newDiametro.DataSource = bdSourceDiametro
        newDiametro.DisplayMember = "nombre"
        newDiametro.ValueMember = "codigo"
        newDiametro.Width = 75
        DataGridView22.Columns.Add(newDiametro)

        Dim newSchedule As New DataGridViewComboBoxColumn
        newSchedule.Name = "Schedule"
        newSchedule.DataPropertyName = "Schedule"
        newSchedule.AutoComplete = True
        newSchedule.DataSource = bdSourceSchedule
        newSchedule.DisplayMember = "nombre"
        newSchedule.ValueMember = "codigo"
        newSchedule.Width = 75
        DataGridView22.Columns.Add(newSchedule)

        Dim newRating As New DataGridViewComboBoxColumn
        newRating.Name = "Rating"
        newRating.DataPropertyName = "Rating"
        newRating.AutoComplete = True
        newRating.DataSource = bdSourceRating
        newRating.DisplayMember = "nombre"
        newRating.ValueMember = "codigo"
        newRating.Width = 75
        DataGridView22.Columns.Add(newRating)

        Dim newMaterial As New DataGridViewComboBoxColumn
        newMaterial.Name = "Material"
        newMaterial.DataPropertyName = "Material"
        newMaterial.AutoComplete = True
        newMaterial.DataSource = bdSourceClasesMateriales
        newMaterial.DisplayMember = "nombre"
        newMaterial.ValueMember = "codigo"
        newMaterial.Width = 100
        DataGridView22.Columns.Add(newMaterial)


        Dim newStandar As New DataGridViewTextBoxColumn
        newStandar.Name = "Standar"
        newStandar.DataPropertyName = "Standar"
        newStandar.Width = 75
        DataGridView22.Columns.Add(newStandar)

        ' This is the thirteenth data column, so data columns occupy display positions 0 to 12.
        Dim newUnidad_medida As New DataGridViewComboBoxColumn
        newUnidad_medida.Name = "Unidad_medida"
        newUnidad_medida.DataPropertyName = "Unidad_medida"
        newUnidad_medida.AutoComplete = True
        newUnidad_medida.DataSource = bdSourceUnidadesMedida
        newUnidad_medida.DisplayMember = "tipo"
        newUnidad_medida.ValueMember = "tipo"
        newUnidad_medida.Width = 75
        DataGridView22.Columns.Add(newUnidad_medida)


        ' bindingsource1 keeps the full material list; TextBox63_TextChanged reads it back from
        ' here.
        todoslistaMateriales = _listas.GetMateriales
        bindingsource1.DataSource = todoslistaMateriales
        DataGridView22.DataSource = bindingsource1


        ' Button columns are added after binding and are unbound; display indexes 13 to 16 place
        ' them after the 13 data columns.
        Dim newAñadirColumn As New DataGridViewButtonColumn
        newAñadirColumn.Name = "Añadir"
        newAñadirColumn.HeaderText = "+"
        newAñadirColumn.Text = "+"
        newAñadirColumn.DisplayIndex = 13
        newAñadirColumn.Width = 25
        newAñadirColumn.Visible = True
        ' Shows the column's Text on every row instead of a cell value.
        newAñadirColumn.UseColumnTextForButtonValue = True
        newAñadirColumn.DefaultCellStyle.BackColor = Color.Green
        DataGridView22.Columns.Add(newAñadirColumn)

        Dim newModificarColumn As New DataGridViewButtonColumn
        newModificarColumn.Name = "Modificar"
        newModificarColumn.HeaderText = "M"
        newModificarColumn.Text = "M"
        newModificarColumn.DisplayIndex = 14
        newModificarColumn.Width = 25
        newModificarColumn.Visible = True
        newModificarColumn.UseColumnTextForButtonValue = True
        newModificarColumn.DefaultCellStyle.BackColor = Color.Yellow
        DataGridView22.Columns.Add(newModificarColumn)

        Dim newEliminarColumn As New DataGridViewButtonColumn
        newEliminarColumn.Name = "Eliminar"
        newEliminarColumn.HeaderText = "-"
        newEliminarColumn.Text = "-"
        newEliminarColumn.DisplayIndex = 15
        newEliminarColumn.Width = 25
        newEliminarColumn.Visible = True
        newEliminarColumn.UseColumnTextForButtonValue = True
        newEliminarColumn.DefaultCellStyle.BackColor = Color.Red
        DataGridView22.Columns.Add(newEliminarColumn)

        Dim newBloquearColumn As New DataGridViewButtonColumn
        newBloquearColumn.Name = "bloquear"
        newBloquearColumn.HeaderText = "B"
        newBloquearColumn.Text = "B"
        newBloquearColumn.DisplayIndex = 16
        newBloquearColumn.Width = 25
        newBloquearColumn.Visible = True
        newBloquearColumn.UseColumnTextForButtonValue = True
        DataGridView22.Columns.Add(newBloquearColumn)

        ' No blank new-row line is shown at the bottom of the grid.
        DataGridView22.AllowUserToAddRows = False

    End Sub

    Private Sub TextBox63_TextChanged(sender As Object, e As EventArgs) Handles TextBox63.TextChanged
        Dim _listas As New Materiales_Produccion(_asunto, _auth_id, id_cliente) With {.ventana = Me}
        ' Reads from bindingsource1 rather than the grid, so each keystroke filters the full list
        ' loaded by Button100_Click and not the previous filtered result.
        todoslistaMateriales = bindingsource1.DataSource
        ' The grid is bound directly to the filtered result, no longer through bindingsource1,
        ' until Button100_Click rebinds it.
        DataGridView22.DataSource = _listas.GetFiltroDatagrid(todoslistaMateriales, TextBox63)
    End Sub

End Class
