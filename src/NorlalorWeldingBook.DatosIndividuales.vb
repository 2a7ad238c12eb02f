' Lets the user edit the welding joints selected in a grid, clears dynamically built grids out of
' the form's layout panels, and fills a shared set of text boxes and combo boxes with the data of
' one isometric, one joint or one circuit. All three loaders write into the same controls
' (TextBox5 to TextBox9, ComboBox1 to ComboBox12, TextBox2, Button10), so what those controls show
' depends on which loader ran last. The save handler reads these controls back only for the fields
' whose cofigurar_ flag is 1. It writes every selected row through InsertNorlalorWeldingBook and
' then rebuilds the grids. Each method builds its own query or insert object from the form fields
' id_asunto_, _auth_id, id_cliente_ and id_ObraGenerica.
Imports MySql.Data.MySqlClient
Imports System.ComponentModel
Imports Renci.SshNet
Imports DataGridViewAutoFilter
Imports System.Data.SqlClient

Partial Public Class NorlalorWeldingBook
    Inherits Form

    Private Sub Botones_Configurar_Guardar_Click(sender As Button, e As EventArgs)

        ' The save runs only when Btn_Configurar_union is 1. With any other value the click does
        ' nothing at all.
        If Btn_Configurar_union = 1 Then
            Dim CPS As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
            Dim I As Integer
            Dim D As Decimal
            Dim CU As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
            Dim L As Integer
            Dim K As Integer
            ' L is the isometric id from TextBox4. It is used for the revision lookup, for every
            ' write, and for both grid refreshes at the end. CInt throws if the box does not hold
            ' a number.
            L = CInt(TextBox4.Text) 'filtro_zona 2 y 4 iso
            ' TextBox6 holds the joint id that datos_individuales_union writes there. Until a joint
            ' is loaded it holds no number, and K is then -1.
            K = IIf(Val(TextBox6.Text) > 0, TextBox6.Text, -1) '

            ' Each id starts at -1 and stays -1 unless its cofigurar_ flag is 1. The -1 is then
            ' passed unchanged to GetPulgadasEquivalentes and crear_uniones_anadir_datos.
            Dim id_diamtro = -1
            Dim id_tipo_union = -1
            Dim id_zona_trabajo = -1
            Dim id_schedule = -1
            Dim id_rating = -1
            Dim id_material = -1
            Dim spool = -1
            Dim id_circuito = -1
            Dim Pieza1 = -1
            Dim Pieza2 = -1
            Dim id_union_critica = -1
            Dim id_tipo_conexion = -1

            ' These strings stay Nothing when their flags are off, and Nothing is what gets
            ' written for them.
            Dim tie_in As String = Nothing
            Dim observaciones As String = Nothing

            Dim dtg_union As DataGridView
            ' If TableLayoutPanel9 holds more than one grid, the last one found in Controls order
            ' is the one used.
            For Each ctrl As Control In TableLayoutPanel9.Controls
                If TypeOf ctrl Is DataGridView Then
                    dtg_union = CType(ctrl, DataGridView)
                End If
            Next

            If dtg_union.SelectedRows.Count = 0 Then
                MsgBox("No ha seleccionado ninguna unión para modificar")
                Exit Sub
            End If

            ' Column 0 of each selected row holds the joint id and column 1 holds its code. These
            ' two are the only values that differ from row to row.
            For Each row As DataGridViewRow In dtg_union.SelectedRows
                Dim id_union As Integer = CInt(row.Cells(0).Value)
                Dim cod_union As String = CStr(row.Cells(1).Value)


                ' The flag checks read the same controls on every pass, so every selected joint
                ' receives identical values for the enabled fields.
                If cofigurar_diametro = 1 Then 'cofigurar_diametro
                    id_diamtro = CInt(ComboBox2.SelectedValue)
                End If

                If cofigurar_tipounion = 1 Then 'cofigurar_tipounion
                    id_tipo_union = CInt(ComboBox4.SelectedValue)
                End If

                If cofigurar_observaciones = 1 Then 'cofigurar_observaciones
                    observaciones = TextBox7.Text
                End If

                If cofigurar_ubicacion = 1 Then 'cofigurar_ubicacion
                    id_zona_trabajo = CInt(ComboBox3.SelectedValue)
                End If

                If cofigurar_schedule = 1 Then  'cofigurar_schedule
                    id_schedule = CInt(ComboBox7.SelectedValue)
                End If

                If cofigurar_rating = 1 Then 'cofigurar_rating
                    id_rating = CInt(ComboBox8.SelectedValue)
                End If

                If cofigurar_material = 1 Then 'cofigurar_material
                    id_material = CInt(ComboBox12.SelectedValue)
                End If

                If cofigurar_spool = 1 Then 'cofigurar_spool
                    spool = CInt(ComboBox6.SelectedValue)   'spool line
                End If


                If cofigurar_circuito = 1 Then 'cofigurar_circuito
                    id_circuito = CInt(ComboBox5.SelectedValue)
                End If

                If cofigurar_Tie_in = 1 Then 'cofigurar_Tie_in
                    tie_in = TextBox9.Text
                End If

                If cofigurar_Pieza1 = 1 Then 'cofigurar_Pieza1
                    Pieza1 = CInt(ComboBox10.SelectedValue)
                End If

                If cofigurar_Pieza2 = 1 Then 'cofigurar_Pieza2
                    Pieza2 = CInt(ComboBox11.SelectedValue)
                End If

                If cofigurar_UnionCritica = 1 Then 'cofigurar_UnionCritica
                    id_union_critica = CInt(ComboBox9.SelectedValue)
                End If

                If cofigurar_TipoConexionUnion = 1 Then 'cofigurar_TipoConexionUnion
                    id_tipo_conexion = CInt(ComboBox1.SelectedValue)
                End If

                ' The equivalent inches are computed per joint from its id plus the chosen type,
                ' diameter, schedule and rating. Any of these can be -1 when its flag is off.
                D = CPS.GetPulgadasEquivalentes(id_union, id_tipo_union, id_diamtro, id_schedule, id_rating)
                ' Only the text before the first underscore of the latest revision is parsed. For
                ' example, "3_x" gives I = 3. Integer.Parse throws if that part is not numeric.
                I = Integer.Parse(CPS.GetUltimaRevision(CInt(TextBox4.Text)).Split("_"c)(0))

                ' The first eight ids go in as strings, so a -1 becomes "-1". The piece,
                ' critical-joint and connection ids go in as integers.
                CU.crear_uniones_anadir_datos(id_union, cod_union, CStr(id_diamtro), CStr(id_tipo_union), CStr(id_zona_trabajo), CStr(id_schedule), CStr(id_rating), CStr(id_material), CStr(spool), CStr(id_circuito), tie_in, D, Pieza1, Pieza2, id_union_critica, id_tipo_conexion, observaciones, I, L)

            Next

            ' The full grid is rebuilt filtered by isometric L when btn_seleccionado is 1, and by
            ' joint K when it is 2. With any other value this grid is not refreshed.
            Select Case btn_seleccionado
                Case 1
                    dtg_resumen_iso_por_uniones_vista_completa(L, -1, TableLayoutPanel9, 0, 0, 2, 1)
                Case 2
                    dtg_resumen_iso_por_uniones_vista_completa(-1, K, TableLayoutPanel9, 0, 0, 2, 1)
            End Select
            ' The summary grid in TableLayoutPanel5 is always rebuilt for isometric L, whatever
            ' btn_seleccionado holds.
            dtg_resumen_iso_por_uniones(L, -1, TableLayoutPanel5, 0, 0, 1, 1)
            MsgBox("modificaciones realizadas")
        End If

    End Sub
    ''' <summary>
    ''' Each zona argument equal to 1 clears one container. zona1 clears nothing. zona5 and zona6
    ''' both clear TableLayoutPanel7, so when both are 1 the second pass finds the panel already
    ''' empty.
    ''' </summary>
    Private Sub quitar_objetos_de_uniones(zona1 As Integer, zona2 As Integer, zona3 As Integer, zona4 As Integer, zona5 As Integer, zona6 As Integer, zona7 As Integer)
        If zona1 = 1 Then
        End If

        If zona2 = 1 Then
            Dim tablelayout = TableLayoutPanel5
            ' The loop walks backwards so that removing a control by index does not shift the
            ' controls not yet visited. Each grid has its columns unfrozen and is passed to
            ' Formulario_Acceso.Quitar_rejilla before it leaves the panel.
            For i = tablelayout.Controls.Count - 1 To 0 Step -1
                Dim ctrl As Control = tablelayout.Controls(i)
                If TypeOf ctrl Is DataGridView Then
                    Dim dgv As DataGridView = CType(ctrl, DataGridView)
                    For Each column As DataGridViewColumn In dgv.Columns
                        column.Frozen = False ' desfreeze de la columna
                    Next
                    Formulario_Acceso.Quitar_rejilla(dgv)
                End If
                tablelayout.Controls.Remove(ctrl)
            Next

        End If

        If zona3 = 1 Then
            ' zona3 removes only nested TableLayoutPanels from both halves of SplitContainer13.
            ' Other control types stay in place.
            For i = SplitContainer13.Panel1.Controls.Count - 1 To 0 Step -1
                Dim ctrl As Control = SplitContainer13.Panel1.Controls(i)
                If TypeOf ctrl Is TableLayoutPanel Then
                    SplitContainer13.Panel1.Controls.Remove(ctrl)
                End If
            Next
            For i = SplitContainer13.Panel2.Controls.Count - 1 To 0 Step -1
                Dim ctrl As Control = SplitContainer13.Panel2.Controls(i)
                If TypeOf ctrl Is TableLayoutPanel Then
                    SplitContainer13.Panel2.Controls.Remove(ctrl)
                End If
            Next
        End If

        If zona4 = 1 Then

            Dim tablelayout = TableLayoutPanel8


            For i = tablelayout.Controls.Count - 1 To 0 Step -1

                Dim ctrl As Control = tablelayout.Controls(i)

                If TypeOf ctrl Is DataGridView Then
                    Dim dgv As DataGridView = CType(ctrl, DataGridView)

                    For Each column As DataGridViewColumn In dgv.Columns
                        column.Frozen = False ' desfreeze de la columna
                    Next

                    Formulario_Acceso.Quitar_rejilla(dgv)
                End If

                ' TableLayoutPanel12 is kept inside TableLayoutPanel8. Every other control is
                ' removed, and any grid among them is unfrozen and passed to Quitar_rejilla first.
                If ctrl.Name <> "TableLayoutPanel12" Then
                    tablelayout.Controls.Remove(ctrl)
                End If
            Next

        End If


        If zona5 = 1 Then

            Dim tablelayout = TableLayoutPanel7

            For i = tablelayout.Controls.Count - 1 To 0 Step -1

                Dim ctrl As Control = tablelayout.Controls(i)

                If TypeOf ctrl Is DataGridView Then
                    Dim dgv As DataGridView = CType(ctrl, DataGridView)

                    For Each column As DataGridViewColumn In dgv.Columns
                        column.Frozen = False ' desfreeze de la columna
                    Next

                    Formulario_Acceso.Quitar_rejilla(dgv)
                End If

                tablelayout.Controls.Remove(ctrl)
            Next
        End If

        If zona6 = 1 Then
            Dim tablelayout = TableLayoutPanel7

            For i = tablelayout.Controls.Count - 1 To 0 Step -1

                Dim ctrl As Control = tablelayout.Controls(i)

                If TypeOf ctrl Is DataGridView Then
                    Dim dgv As DataGridView = CType(ctrl, DataGridView)

                    For Each column As DataGridViewColumn In dgv.Columns
                        column.Frozen = False ' desfreeze de la columna
                    Next

                    Formulario_Acceso.Quitar_rejilla(dgv)
                End If

                tablelayout.Controls.Remove(ctrl)
            Next

        End If

        If zona7 = 1 Then

            Dim tablelayout = TableLayoutPanel9

            For i = tablelayout.Controls.Count - 1 To 0 Step -1

                Dim ctrl As Control = tablelayout.Controls(i)

                If TypeOf ctrl Is DataGridView Then
                    Dim dgv As DataGridView = CType(ctrl, DataGridView)

                    For Each column As DataGridViewColumn In dgv.Columns
                        column.Frozen = False ' Desfreeze de la columna
                    Next

                    Formulario_Acceso.Quitar_rejilla(dgv)
                End If

                tablelayout.Controls.Remove(ctrl)
            Next


        End If

    End Sub
    ''' <summary>
    ''' Loads one isometric into the shared controls. The combos here hold isometric columns, for
    ''' example ComboBox3 gets id_system and ComboBox4 gets id_unidad, not the joint fields the save
    ''' handler reads. If the query returns several rows the last one wins. If it returns none, the
    ''' controls keep their previous values.
    ''' </summary>
    Private Sub datos_individuales_isometrico(id_isometrico As Integer)

        Dim CPS As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)

        datosIsometrico.Clear()
        datosIsometrico = CPS.GetDatosIsometrico(id_isometrico)

        For Each dataR1 In datosIsometrico.Rows

            TextBox5.Text = dataR1("cod_isometrico")
            TextBox8.Text = dataR1("revision")
            ' A DBNull column leaves its text box untouched, so text from a previously loaded
            ' record can remain on screen.
            If Not IsDBNull(dataR1("Observaciones")) Then
                TextBox7.Text = dataR1("Observaciones")
            End If

            ComboBox2.SelectedValue = dataR1("id_diametro")
            ComboBox3.SelectedValue = dataR1("id_system")
            ComboBox4.SelectedValue = dataR1("id_unidad")
            ComboBox5.SelectedValue = dataR1("id_modulo")
            ComboBox6.SelectedValue = dataR1("id_linea")
            ComboBox7.SelectedValue = dataR1("id_hoja")
            ComboBox8.SelectedValue = dataR1("id_categoria")

            ComboBox10.SelectedValue = dataR1("id_especificacion")
            ComboBox11.SelectedValue = dataR1("id_material")
            ComboBox12.SelectedValue = dataR1("id_servicio")
            If Not IsDBNull(dataR1("plano")) Then
                TextBox9.Text = dataR1("plano")
            End If

            ' A non-null fecha_anular marks the record as annulled. TextBox2 then shows "ANULADO"
            ' in bold white on red and is made read-only, and Button10 is shown. Otherwise
            ' TextBox2 is cleared to default colors and Button10 is hidden.
            If Not IsDBNull(dataR1("fecha_anular")) Then

                TextBox2.Text = "ANULADO"
                TextBox2.ReadOnly = True
                TextBox2.BackColor = Color.Red
                TextBox2.ForeColor = Color.White
                TextBox2.TextAlign = HorizontalAlignment.Center
                TextBox2.Font = New Font(TextBox2.Font, FontStyle.Bold)
                Button10.Visible = True

            Else
                TextBox2.ResetText()
                TextBox2.BackColor = SystemColors.Window
                TextBox2.ForeColor = SystemColors.WindowText
                Button10.Visible = False
            End If

        Next
    End Sub
    ''' <summary>
    ''' Runs on a grid cell mouse event. Header clicks, which have a RowIndex below 0, are ignored,
    ''' and nothing happens unless btn_seleccionado is 2.
    ''' </summary>
    Private Sub datos_individuales_union(sender As DataGridView, e As DataGridViewCellMouseEventArgs)
        If e.RowIndex < 0 Then Exit Sub

        If btn_seleccionado = 2 Then

            Dim CPS As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
            ' Selecting the clicked row puts it in SelectedRows, which is the set the save handler
            ' writes.
            sender.Rows(e.RowIndex).Selected = True

            Dim CUR As Integer
            CUR = CInt(sender.Rows(e.RowIndex).Cells(0).Value)

            datosuniones.Clear()
            datosuniones = CPS.GetDatosUniones(CUR)

            For Each dataR1 In datosuniones.Rows
                TextBox5.Text = dataR1("cod_union")     'codigo
                ' TextBox6 receives the joint id here. The save handler later reads it back as K
                ' to refresh the full grid by joint.
                TextBox6.Text = dataR1("id_union")       'id
                ' For joints TextBox8 shows the equivalent inches, while the isometric loader puts
                ' the revision in the same box.
                If Not IsDBNull(dataR1("pulgadas_equivalentes")) Then
                    TextBox8.Text = dataR1("pulgadas_equivalentes")
                End If
                If Not IsDBNull(dataR1("tie_in")) Then
                    TextBox9.Text = dataR1("tie_in")
                End If
                If Not IsDBNull(dataR1("Observaciones")) Then
                    TextBox7.Text = dataR1("Observaciones")
                End If

                ' The combo to column mapping matches the one the save handler reads back. For
                ' example, ComboBox2 is the diameter, ComboBox6 is the spool and ComboBox9 is the
                ' critical-joint id, so an edit round-trips to the same field.
                ComboBox2.SelectedValue = dataR1("id_diametro")   'pulgadas
                ComboBox3.SelectedValue = dataR1("id_zona_trabajo")
                ComboBox4.SelectedValue = dataR1("id_tipo_union")
                ComboBox5.SelectedValue = dataR1("id_circuito")
                ComboBox6.SelectedValue = dataR1("spool")
                ComboBox7.SelectedValue = dataR1("id_schedule")
                ComboBox8.SelectedValue = dataR1("id_rating")

                ComboBox10.SelectedValue = dataR1("Pieza1")           'PIEZA1
                ComboBox11.SelectedValue = dataR1("Pieza2")           'PIEZA2
                ComboBox12.SelectedValue = dataR1("id_material")      'Material
                ComboBox1.SelectedValue = dataR1("id_tipo_conexion")  'Tipo conexion
                ComboBox9.SelectedValue = dataR1("id_union_critica")  'Union critica

                If Not IsDBNull(dataR1("fecha_anular")) Then

                    TextBox2.Text = "ANULADO"
                    TextBox2.ReadOnly = True
                    TextBox2.BackColor = Color.Red
                    TextBox2.ForeColor = Color.White
                    TextBox2.TextAlign = HorizontalAlignment.Center
                    TextBox2.Font = New Font(TextBox2.Font, FontStyle.Bold)
                    Button10.Visible = True

                Else
                    TextBox2.ResetText()
                    TextBox2.BackColor = SystemColors.Window
                    TextBox2.ForeColor = SystemColors.WindowText
                    Button10.Visible = False
                End If

            Next

        End If

    End Sub

    ''' <summary>
    ''' Loads one circuit into the shared controls. Only ComboBox2, ComboBox3 and ComboBox7 are set,
    ''' so the other combos keep whatever an earlier loader left in them. TextBox6 receives the
    ''' circuit id and TextBox9 the pressure.
    ''' </summary>
    Private Sub datos_individuales_circuito(id_circuito As Integer)

        Dim CPS As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)

        datoscircuitos.Clear()
        datoscircuitos = CPS.GetDatos_Circuito(id_circuito)

        For Each dataR1 In datoscircuitos.Rows

            TextBox5.Text = dataR1("numero_circuito")
            TextBox6.Text = dataR1("id_circuito")
            If Not IsDBNull(dataR1("observaciones")) Then
                TextBox7.Text = dataR1("observaciones")
            End If

            ComboBox2.SelectedValue = dataR1("tipo_prueba")
            ComboBox3.SelectedValue = dataR1("agrupacion_01")
            ComboBox7.SelectedValue = dataR1("agrupacion_02")

            If Not IsDBNull(dataR1("presion")) Then
                TextBox9.Text = dataR1("presion")
            End If


            ' The annulled display follows the same rule as for isometrics and joints, driven by
            ' fecha_anular.
            If Not IsDBNull(dataR1("fecha_anular")) Then

                TextBox2.Text = "ANULADO"
                TextBox2.ReadOnly = True
                TextBox2.BackColor = Color.Red
                TextBox2.ForeColor = Color.White
                TextBox2.TextAlign = HorizontalAlignment.Center
                TextBox2.Font = New Font(TextBox2.Font, FontStyle.Bold)
                Button10.Visible = True

            Else
                TextBox2.ResetText()
                TextBox2.BackColor = SystemColors.Window
                TextBox2.ForeColor = SystemColors.WindowText
                Button10.Visible = False
            End If

        Next
    End Sub

End Class
