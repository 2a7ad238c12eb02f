Imports MySqlConnector
Imports Renci.SshNet
Imports Renci.SshNet.Sftp
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Windows.Forms

Partial Public Class OrdenFabricacionIsometrico
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Does nothing unless the pintura field is 1; every saved spool gets the same date, painter,
    ''' work order and combo values read once at the start.
    ''' </summary>
    Private Sub Button42_Click(sender As Object, e As EventArgs) Handles Button42.Click


        If pintura = 1 Then

            Dim fecha As String
            Dim enviar_pintor As String
            Dim id_pintor As Integer
            Dim n_OT As String
            Dim subcontrata As Integer
            Dim estado_pintura As Integer
            Dim estado_fabricacion As Integer
            Dim id_fase As Integer = -1


            Dim clase_consulta As New Consultas_OrdenFabricacion(id_asunto, _auth_id, id_cliente, _obra_generica)

            fecha = DateTimePicker1.Value.ToString("yyyy-MM-dd")
            ' The first test wins: enviado_a_pintura = 1 gives "0" even if recibido_de_pintura is
            ' also 1; enviado 0 and recibido 1 gives "1"; neither gives the text "Null".
            enviar_pintor = IIf(enviado_a_pintura = 1, "0", IIf(recibido_de_pintura = 1, "1", "Null"))

            id_pintor = ComboBox12.SelectedValue
            n_OT = TextBox5.Text
            subcontrata = ComboBox15.SelectedValue
            estado_pintura = ComboBox15.SelectedValue
            estado_fabricacion = ComboBox15.SelectedValue


            ' Walks every DataGridView in Panel2, normally only the one made by
            ' dibujar_DTG_pintar_spool.
            For i As Integer = SplitContainer6.Panel2.Controls.Count - 1 To 0 Step -1

                Dim c As Control
                Dim dgv As DataGridView

                c = SplitContainer6.Panel2.Controls(i)

                If TypeOf c Is DataGridView Then
                    dgv = DirectCast(c, DataGridView)

                    ' With no rows selected the user is told to select some and the loop stops, so
                    ' nothing is saved.
                    If dgv.SelectedRows.Count = 0 Then

                        MsgBox("Selecciona los tramos que vas a comunicar en pintura")
                        Exit For

                    End If

                    ' Only a Yes answer saves; No or Cancel skips this grid without a message.
                    If MsgBox("¿Has comprobado la fecha de la operación?", MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then

                        For Each row In dgv.SelectedRows

                            Dim id_tramo As Integer
                            ' The second cell of each selected row, its isometric, is the key passed to GetSpool.
                            id_tramo = dgv.Rows(row.index).Cells(1).Value
                            todosSpool = clase_consulta.GetSpool(id_tramo)

                            For Each row_spool In todosSpool.Rows
                                ' id_tramo is reused to carry the spool id, which is what
                                ' GuardarPintura receives.
                                id_tramo = (row_spool("id_spool"))

                                ' Spools whose estado_fabricacion is anything other than
                                ' "FABRICADO" are skipped silently.
                                If row_spool("estado_fabricacion") = "FABRICADO" Then

                                    ' Passes 1 as the first argument and id_fase stays -1 for
                                    ' every call made here.
                                    clase_consulta.GuardarPintura(1, id_tramo, id_fase, pintar_en_campo, fecha, enviar_pintor, id_pintor, n_OT, subcontrata, estado_pintura, estado_fabricacion)

                                End If
                            Next

                        Next

                    End If

                End If

            Next

        End If

    End Sub


    Public Sub dibujar_DTG_pintar_spool()

        Dim clase_consulta As New Consultas_OrdenFabricacion(id_asunto, _auth_id, id_cliente, _obra_generica)

        ' Counting down keeps the indexes valid while controls are removed; a forward loop would
        ' skip the control that slides into a removed slot.
        For i As Integer = SplitContainer6.Panel2.Controls.Count - 1 To 0 Step -1

            Dim c As Control
            Dim dgv As DataGridView

            c = SplitContainer6.Panel2.Controls(i)

            If TypeOf c Is DataGridView Then

                dgv = CType(c, DataGridView)
                ' Hidden first: Mono paints the grid once more after its columns are cleared.
                dgv.Visible = False
                dgv.Columns.Clear()

            End If

            ' Every control in the panel is removed and disposed, not only grids, so the panel
            ' holds just the new grid afterwards.
            SplitContainer6.Panel2.Controls.Remove(c)
            c.Dispose()

        Next

        ' The -1 is written to the id_isometrico field itself and stays there for later callers.
        If ver_isometrico = 0 Then id_isometrico = -1

        todosSpool = clase_consulta.GetSpool(id_isometrico)

        Dim bs_spool As BindingSource
        bs_spool = New BindingSource
        bs_spool.DataSource = todosSpool


        Dim dgv_pintar_spool As New DataGridView
        dgv_pintar_spool.DataSource = Nothing
        dgv_pintar_spool.Columns.Clear()
        ' With automatic columns off, the grid shows only the button columns built below.
        dgv_pintar_spool.AutoGenerateColumns = False
        dgv_pintar_spool.Dock = DockStyle.Fill
        dgv_pintar_spool.Name = "dtg_pintar_spool"
        SplitContainer6.Panel2.Controls.Add(dgv_pintar_spool)


        ' One read-only button column per table column, bound by name through DataPropertyName so
        ' the binding fills each one.
        For Each columna As DataColumn In todosSpool.Columns

            Dim btnColumna As New DataGridViewButtonColumn

            btnColumna.HeaderText = columna.ColumnName
            btnColumna.UseColumnTextForButtonValue = False
            btnColumna.DataPropertyName = columna.ColumnName
            btnColumna.Text = btnColumna.Name.Split("_")(0)
            btnColumna.ReadOnly = True
            btnColumna.FlatStyle = FlatStyle.Popup
            btnColumna.DefaultCellStyle.BackColor = Color.Transparent
            btnColumna.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            btnColumna.DefaultCellStyle.SelectionBackColor = Color.Black

            dgv_pintar_spool.Columns.Add(btnColumna)

        Next

        ' Binding happens after the columns exist so each matches its DataPropertyName.
        dgv_pintar_spool.DataSource = bs_spool


        ' Columns not named here keep their default visibility.
        For Each dgv_columnas In dgv_pintar_spool.Columns
            Select Case dgv_columnas.DataPropertyName

                Case "id_spool"
                    dgv_columnas.Visible = False

                Case "id_isometrico"
                    dgv_columnas.Visible = False

                Case "spool"
                    dgv_columnas.Visible = True

                Case "Total_uniones"
                    dgv_columnas.Visible = True

                Case "estado_fabricacion"
                    dgv_columnas.Visible = True

                Case "pintar_en_campo"
                    dgv_columnas.Visible = True

                Case "estado_pintura"
                    dgv_columnas.Visible = True

                Case "fecha"
                    dgv_columnas.Visible = True

                Case "destino"
                    dgv_columnas.Visible = True

                Case "estado"
                    dgv_columnas.Visible = False

            End Select

            ' Width and alignment are set by name; unnamed columns keep default widths.
            Select Case dgv_columnas.DataPropertyName

                Case "Isometrico"
                    dgv_columnas.Width = 70
                    dgv_columnas.DefaultCellStyle.Alignment = ContentAlignment.MiddleCenter

                Case "spool"
                    dgv_columnas.Width = 70
                    dgv_columnas.DefaultCellStyle.Alignment = ContentAlignment.MiddleCenter

                Case "Total_uniones"
                    dgv_columnas.Width = 100

                Case "estado_fabricacion"
                    dgv_columnas.Width = 100

                Case "pintar_en_campo"
                    dgv_columnas.Width = 100

                Case "estado_pintura"
                    dgv_columnas.Width = 100


                Case "fecha"
                    dgv_columnas.Width = 80

                Case "destino"
                    dgv_columnas.Width = 100


            End Select

        Next


        dgv_pintar_spool.AllowUserToAddRows = False

        ' The handler is attached to each freshly created grid; the previous grid was disposed
        ' above.
        AddHandler dgv_pintar_spool.CellFormatting, AddressOf dgv_CellFormatting_pintura


    End Sub

    ''' <summary>
    ''' On any cell's formatting event every row is recoloured: DeepSkyBlue when its sixth cell
    ''' (index 5, the sixth table column by build order) equals "FABRICADO", PaleGoldenrod
    ''' otherwise.
    ''' </summary>
    Private Sub dgv_CellFormatting_pintura(sender As Object, e As DataGridViewCellFormattingEventArgs)
        Dim dgv As DataGridView = DirectCast(sender, DataGridView)

        For Each fila As DataGridViewRow In dgv.Rows
            If fila.Cells(5).Value = "FABRICADO" Then
                fila.DefaultCellStyle.BackColor = Color.DeepSkyBlue
            Else
                fila.DefaultCellStyle.BackColor = Color.PaleGoldenrod
            End If
        Next
    End Sub

End Class
