Partial Public Class NorlalorWeldingBook
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Toggles a column by swapping the _0/_1 suffix in the button's name, then writes that
    ''' column's pr_ field. Turning on reads the SelectedValue of the first sibling combo whose name
    ''' contains the column key; turning off leaves col at -1. Example: clicking x_WPS_0 renames it
    ''' x_WPS_1 and sets pr_wps to the WPS combo's value; clicking again renames it x_WPS_0 and sets
    ''' pr_wps to -1.
    ''' </summary>
    Private Sub Botones_guardar_produccion_Click(sender As Button, e As EventArgs)
        Dim col As Integer = -1
        ' The second underscore segment is the column key used for combo matching and the Select
        ' Case below; a name with no underscore throws IndexOutOfRangeException here.
        Dim columna As String = sender.Name.Split("_")(1)
        ' The name itself holds the toggle state, and combobox_guardar_produccion_Click looks for
        ' the _1 suffix to know the column is on.
        If sender.Name.Contains("_0") = True Then
            sender.Name = sender.Name.Replace("_0", "_1")
            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText

            For Each ctrl As Control In sender.Parent.Controls
                If TypeOf ctrl Is ComboBox Then
                    Dim cb As ComboBox = DirectCast(ctrl, ComboBox)
                    ' Matching uses containment, not equality, so cb1_produccion_soldador1 is
                    ' found for the key soldador1.
                    If cb.Name.Contains(columna) Then
                        col = cb.SelectedValue
                        ' Empty combo text means no employee is chosen, so 0 is stored whatever
                        ' SelectedValue held.
                        If cb.Text = "" Then
                            col = 0
                        End If
                        ' The scan stops at the matching combo, so date pickers that come after it
                        ' in the panel's control order are not read on this click.
                        Exit For

                    End If
                    ' A non-matching empty combo seen before the match sets col to 0. A later
                    ' match overrides it; if there is no match, the column gets 0 instead of -1.
                    If cb.Text = "" Then
                        col = 0
                    End If
                End If
                If TypeOf ctrl Is DateTimePicker Then
                    Dim cb As DateTimePicker = DirectCast(ctrl, DateTimePicker)
                    ' Refreshes the shared date fields as yyyy-MM-dd strings, the same format the
                    ' background workers pass to the employee queries.
                    If cb.Name = "dtp_fecha_tubero" Then
                        fecha_fabricacion = cb.Value.ToString("yyyy-MM-dd")
                    ElseIf cb.Name = "dtp_fecha_soldador" Then
                        fecha_soldado = cb.Value.ToString("yyyy-MM-dd")
                    End If
                End If
            Next
        ElseIf sender.Name.Contains("_1") = True Then
            ' Turning off skips the scan, so col stays -1 and the Select Case writes -1 into the
            ' column's field.
            sender.Name = sender.Name.Replace("_1", "_0")
            sender.BackColor = SystemColors.Control
            sender.ForeColor = SystemColors.ControlText
        End If

        ' Only these keys map to fields; any other key changes no pr_ field.
        Select Case columna
            Case "Colada1"
                pr_colada1 = col
            Case "Colada2"
                pr_colada2 = col
            Case "Coladamaporte"
                pr_coladamaporte = col
            Case "WPS"
                pr_wps = col
            Case "tubero"
                pr_tubero = col
            Case "soldador1"
                pr_soldador1 = col
            Case "soldador2"
                pr_soldador2 = col
            ' eliminarproduccion is 1 while the toggle is on and returns to 0 when it is turned
            ' off.
            Case "eliminarproduccion"
                ' This reads the name after the toggle above, so the value follows the button's
                ' new state; col plays no part for this key.
                eliminarproduccion = If(sender.Name.Contains("_1"), 1, 0)
        End Select
    End Sub
    ''' <summary>
    ''' Runs on SelectedIndexChanged of the employee combos. The column key is the third underscore
    ''' segment, e.g. tubero from cb1_produccion_tubero. The combo's value is kept only while a
    ''' sibling button whose name contains key_1 exists, meaning its toggle is on; otherwise the
    ''' field gets -1.
    ''' </summary>
    Private Sub combobox_guardar_produccion_Click(sender As ComboBox, e As EventArgs)
        Dim col As Integer = -1
        Dim columna As String = sender.Name.Split("_")(2)

        For Each ctrl As Control In sender.Parent.Controls
            If TypeOf ctrl Is Button Then
                Dim ck As Button = DirectCast(ctrl, Button)
                If ck.Name.Contains(columna + "_1") Then
                    col = sender.SelectedValue
                End If

            End If
            ' This loop has no early exit, so every sibling date picker refreshes the shared
            ' dates.
            If TypeOf ctrl Is DateTimePicker Then
                Dim cb As DateTimePicker = DirectCast(ctrl, DateTimePicker)
                If cb.Name = "dtp_fecha_tubero" Then
                    fecha_fabricacion = cb.Value.ToString("yyyy-MM-dd")
                ElseIf cb.Name = "dtp_fecha_soldador" Then
                    fecha_soldado = cb.Value.ToString("yyyy-MM-dd")
                End If
            End If
        Next

        ' Checked after the scan so empty text wins over both the toggle value and -1: an empty
        ' combo stores 0.
        If sender.Text = "" Then
            col = 0
        End If

        ' Same mapping as the button handler; eliminarproduccion is not handled here.
        Select Case columna
            Case "Colada1"
                pr_colada1 = col
            Case "Colada2"
                pr_colada2 = col
            Case "Coladamaporte"
                pr_coladamaporte = col
            Case "WPS"
                pr_wps = col
            Case "tubero"
                pr_tubero = col
            Case "soldador1"
                pr_soldador1 = col
            Case "soldador2"
                pr_soldador2 = col
        End Select

    End Sub

    ''' <summary>
    ''' Starts the tubero employee load. RunWorkerAsync throws InvalidOperationException if this
    ''' worker is still busy with an earlier load.
    ''' </summary>
    Private Sub empleados1_tubero()
        BackgroundWorker1.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Starts the load of both soldador lists on BackgroundWorker2, with the same busy-worker rule.
    ''' </summary>
    Private Sub empleados2_soldador()
        BackgroundWorker2.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Runs on a worker thread. The picker is read through Me.Invoke because controls may only be
    ''' touched on the UI thread, and the query then runs outside it. If tlp_crear_produccion or
    ''' dtp_fecha_tubero is not found, fecha is still Nothing when passed to GetEmpleados1.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim consultas As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim fecha As String
        Me.Invoke(New MethodInvoker(Sub()
        For Each tlp As Control In TableLayoutPanel5.Controls
            If TypeOf tlp Is TableLayoutPanel Then
                Dim ds As TableLayoutPanel = DirectCast(tlp, TableLayoutPanel)
                If ds.Name = "tlp_crear_produccion" Then
                    For Each ctrl As Control In ds.Controls
                        If TypeOf ctrl Is DateTimePicker Then
                            Dim cb As DateTimePicker = DirectCast(ctrl, DateTimePicker)
                            If cb.Name = "dtp_fecha_tubero" Then
                                fecha = cb.Value.ToString("yyyy-MM-dd")
                            End If
                        End If
                    Next
                End If
            End If
        Next
        End Sub))
        todosEmpleados1 = consultas.GetEmpleados1(fecha)
    End Sub
    ''' <summary>
    ''' Same pattern as BackgroundWorker1_DoWork, but it reads the soldador date and loads two lists
    ''' with it, one for each welder combo.
    ''' </summary>
    Private Sub BackgroundWorker2_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker2.DoWork
        Dim consultas As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim fecha As String
        Me.Invoke(New MethodInvoker(Sub()
        For Each tlp As Control In TableLayoutPanel5.Controls
            If TypeOf tlp Is TableLayoutPanel Then
                Dim ds As TableLayoutPanel = DirectCast(tlp, TableLayoutPanel)
                If ds.Name = "tlp_crear_produccion" Then
                    For Each ctrl As Control In ds.Controls
                        If TypeOf ctrl Is DateTimePicker Then
                            Dim cb As DateTimePicker = DirectCast(ctrl, DateTimePicker)
                            If cb.Name = "dtp_fecha_soldador" Then
                                fecha = cb.Value.ToString("yyyy-MM-dd")
                            End If
                        End If
                    Next
                End If
            End If
        Next
        End Sub))
        todosEmpleados2 = consultas.GetEmpleados2(fecha)

        ' Both lists use the same date and are queried one after the other on this thread.
        todosEmpleados3 = consultas.GetEmpleados3(fecha)
    End Sub
    ''' <summary>
    ''' Runs after DoWork ends. An exception thrown there arrives as e.Error, is shown, and leaves
    ''' the combo unbound.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        If e.Error IsNot Nothing Then
            MsgBox(e.Error.Message)
            Return
        End If
        For Each tlp As Control In TableLayoutPanel5.Controls
            If TypeOf tlp Is TableLayoutPanel Then
                Dim ds As TableLayoutPanel = DirectCast(tlp, TableLayoutPanel)
                If ds.Name = "tlp_crear_produccion" Then
                    For Each ctrl As Control In ds.Controls
                        If TypeOf ctrl Is ComboBox Then
                            Dim cb As ComboBox = DirectCast(ctrl, ComboBox)
                            If cb.Name = "cb1_produccion_tubero" Then
                                ' nombre becomes the shown text and codigo becomes SelectedValue,
                                ' the number combobox_guardar_produccion_Click stores in
                                ' pr_tubero.
                                cb.DataSource = todosEmpleados1
                                cb.DisplayMember = "nombre"
                                cb.ValueMember = "codigo"
                                ' ResetText clears the shown text after binding, so the combo
                                ' starts empty and a save before any choice stores 0.
                                cb.ResetText()
                                cb.Select()
                                ' The handlers are attached only after binding and ResetText, so
                                ' those selection changes do not reach
                                ' combobox_guardar_produccion_Click on a combo that is not yet
                                ' wired.
                                AddHandler (DirectCast(cb, Global.System.Windows.Forms.ComboBox)).SelectedIndexChanged, AddressOf combobox_guardar_produccion_Click
                                AddHandler cb.KeyDown, AddressOf ComboBox_KeyDown_buscar
                            End If
                        End If
                    Next
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Binds both welder combos from the two lists loaded together; only soldador1 takes focus.
    ''' </summary>
    Private Sub BackgroundWorker2_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker2.RunWorkerCompleted
        If e.Error IsNot Nothing Then
            MsgBox(e.Error.Message)
            Return
        End If
        For Each tlp As Control In TableLayoutPanel5.Controls
            If TypeOf tlp Is TableLayoutPanel Then
                Dim ds As TableLayoutPanel = DirectCast(tlp, TableLayoutPanel)
                If ds.Name = "tlp_crear_produccion" Then
                    For Each ctrl As Control In ds.Controls
                        If TypeOf ctrl Is ComboBox Then
                            Dim cb As ComboBox = DirectCast(ctrl, ComboBox)
                            If cb.Name = "cb1_produccion_soldador1" Then
                                cb.DataSource = todosEmpleados2
                                cb.DisplayMember = "nombre"
                                cb.ValueMember = "codigo"
                                cb.ResetText()
                                cb.Select()
                                AddHandler (DirectCast(cb, Global.System.Windows.Forms.ComboBox)).SelectedIndexChanged, AddressOf combobox_guardar_produccion_Click
                                AddHandler cb.KeyDown, AddressOf ComboBox_KeyDown_buscar
                            End If
                        End If
                        If TypeOf ctrl Is ComboBox Then
                            Dim cb As ComboBox = DirectCast(ctrl, ComboBox)
                            If cb.Name = "cb1_produccion_soldador2" Then
                                cb.DataSource = todosEmpleados3
                                cb.DisplayMember = "nombre"
                                cb.ValueMember = "codigo"
                                cb.ResetText()
                                AddHandler (DirectCast(cb, Global.System.Windows.Forms.ComboBox)).SelectedIndexChanged, AddressOf combobox_guardar_produccion_Click
                                AddHandler cb.KeyDown, AddressOf ComboBox_KeyDown_buscar
                            End If
                        End If
                    Next
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Ctrl+B filters the employee combo by every space-separated word typed, always from the
    ''' full list loaded for that combo by the background workers.
    ''' </summary>
    Private Sub ComboBox_KeyDown_buscar(sender As Object, e As KeyEventArgs)
        ' The selection handler is removed for the whole key handling so the DataSource swap below
        ' cannot write a value through combobox_guardar_produccion_Click. It is added back at the
        ' end for every key.
        RemoveHandler (DirectCast(sender, Global.System.Windows.Forms.ComboBox)).SelectedIndexChanged, AddressOf combobox_guardar_produccion_Click
        ' KeyData must equal Ctrl+B exactly, so Ctrl+Shift+B or any other key only removes and
        ' re-adds the handler.
        If e.KeyData = (Keys.B Or Keys.Control) Then
            Dim todos As DataTable
            If sender.Name = "cb1_produccion_tubero" Then
                todos = todosEmpleados1
            ElseIf sender.Name = "cb1_produccion_soldador1" Then
                todos = todosEmpleados2
            Else
                todos = todosEmpleados3
            End If
            ' Each space-separated word becomes one like condition joined with and. Example: text
            ' ana lopez gives nombre like '%ana%' and nombre like '%lopez%'. Empty text splits
            ' into one empty word, giving nombre like '%%'; doubled spaces add empty words the
            ' same way.
            Dim palabras As Integer = sender.Text.ToString.Split(" ").Count
            Dim where As String = ""
            For i As Integer = 0 To palabras - 1
                ' Doubling each single quote keeps a word containing one inside its quoted literal
                ' in the filter string.
                Dim palabra = sender.Text.ToString.Split(" ")(i).Replace("'", "''")
                If i = 0 Then
                    where = "nombre like '%" & palabra & "%'"
                Else
                    where += " and nombre like '%" & palabra & "%'"
                End If
            Next
            Dim consultas As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
            ' Only the combo's DataSource is replaced; the stored list stays whole, and
            ' DisplayMember and ValueMember are set again so codigo remains SelectedValue.
            sender.DataSource = consultas.seleccionarDentroTabla(where, todos)
            sender.DisplayMember = "nombre"
            sender.ValueMember = "codigo"
        End If
        AddHandler (DirectCast(sender, Global.System.Windows.Forms.ComboBox)).SelectedIndexChanged, AddressOf combobox_guardar_produccion_Click
    End Sub


    ''' <summary>
    ''' Replaces the TableLayoutPanels in both halves of SplitContainer13 with a newly built print
    ''' panel of four stacked buttons. Panel2 is left with no TableLayoutPanel.
    ''' </summary>
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        ' Indexes are walked backwards because Remove shifts later controls down, and a forward
        ' loop would skip the control after each removal.
        For i As Integer = SplitContainer13.Panel1.Controls.Count - 1 To 0 Step -1
            Dim control As Control = SplitContainer13.Panel1.Controls(i)
            If TypeOf control Is TableLayoutPanel Then
                SplitContainer13.Panel1.Controls.Remove(control)
                ' TableLayoutPanel10 and TableLayoutPanel6 are only detached, not disposed, so
                ' those form-level panels stay usable. Every other removed panel is disposed to
                ' free its handles.
                If control IsNot TableLayoutPanel10 Then control.Dispose()
            End If
        Next i
        For i As Integer = SplitContainer13.Panel2.Controls.Count - 1 To 0 Step -1
            Dim control As Control = SplitContainer13.Panel2.Controls(i)
            If TypeOf control Is TableLayoutPanel Then
                SplitContainer13.Panel2.Controls.Remove(control)
                If control IsNot TableLayoutPanel6 Then control.Dispose()
            End If
        Next i
        Dim tlp_imprimir_welding As New TableLayoutPanel
        tlp_imprimir_welding.Name = "tlp_imprimir_welding"
        tlp_imprimir_welding.Dock = DockStyle.Fill
        SplitContainer13.Panel1.Controls.Add(tlp_imprimir_welding)
        Dim bt1_imprimir_welding_normal_reducido As New Button
        bt1_imprimir_welding_normal_reducido.Name = "btn1_imprimir_normal_reducido"
        bt1_imprimir_welding_normal_reducido.Text = "Selecciona Normal/reducido"
        bt1_imprimir_welding_normal_reducido.Dock = DockStyle.Fill
        bt1_imprimir_welding_normal_reducido.Margin = New Padding(1)
        AddHandler bt1_imprimir_welding_normal_reducido.Click, AddressOf Bt_imprimir_welding_normal_reducido
        Dim bt2_imprimir_welding_total_iso_circuito_linea_spool As New Button
        bt2_imprimir_welding_total_iso_circuito_linea_spool.Name = "btn2_imprimir_total_iso_linea_circuito"
        bt2_imprimir_welding_total_iso_circuito_linea_spool.Text = "Selecciona opción a imprimir"
        bt2_imprimir_welding_total_iso_circuito_linea_spool.Dock = DockStyle.Fill
        bt2_imprimir_welding_total_iso_circuito_linea_spool.Margin = New Padding(1)
        AddHandler bt2_imprimir_welding_total_iso_circuito_linea_spool.Click, AddressOf Bt_imprimir_welding_Total_Iso_Circuito_Linea_Spool
        Dim bt3_imprimir_welding As New Button
        bt3_imprimir_welding.Name = "btn3_imprimir"
        bt3_imprimir_welding.Text = "imprimir"
        bt3_imprimir_welding.Dock = DockStyle.Fill
        bt3_imprimir_welding.Margin = New Padding(1)
        AddHandler bt3_imprimir_welding.Click, AddressOf imprimir_wb_seleccionado
        Dim bt4_imprimir_welding As New Button
        bt4_imprimir_welding.Name = "btn4_imprimir"
        bt4_imprimir_welding.Text = "imprimir WB Huelva"
        bt4_imprimir_welding.Dock = DockStyle.Fill
        bt4_imprimir_welding.Margin = New Padding(1)
        AddHandler bt4_imprimir_welding.Click, AddressOf imprimir_wb_Huelva

        ' Four 25% rows give the buttons equal height, and each row style is added before its
        ' button goes into that row.
        tlp_imprimir_welding.RowStyles.Add(New RowStyle(SizeType.Percent, 25))
        tlp_imprimir_welding.Controls.Add(bt1_imprimir_welding_normal_reducido, 0, 0)
        tlp_imprimir_welding.RowStyles.Add(New RowStyle(SizeType.Percent, 25))
        tlp_imprimir_welding.Controls.Add(bt2_imprimir_welding_total_iso_circuito_linea_spool, 0, 1)
        tlp_imprimir_welding.RowStyles.Add(New RowStyle(SizeType.Percent, 25))
        tlp_imprimir_welding.Controls.Add(bt3_imprimir_welding, 0, 2)
        tlp_imprimir_welding.RowStyles.Add(New RowStyle(SizeType.Percent, 25))
        tlp_imprimir_welding.Controls.Add(bt4_imprimir_welding, 0, 3)
    End Sub


    ''' <summary>
    ''' Flips between 0 and 1, and the label names the mode now selected: 1 is Reducido and 0 is
    ''' Normal. Any other value leaves both the field and the button unchanged.
    ''' </summary>
    Private Sub Bt_imprimir_welding_normal_reducido(sender As Button, e As EventArgs)
        If imprimir_NormalReducido = 0 Then
            sender.Text = "Reducido"
            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
            imprimir_NormalReducido = 1
        ElseIf imprimir_NormalReducido = 1 Then
            sender.Text = "Normal"
            sender.BackColor = Color.PaleGoldenrod
            sender.ForeColor = SystemColors.ControlText
            imprimir_NormalReducido = 0
        End If
    End Sub

    ''' <summary>
    ''' Steps the print scope through 0→1→2→3→4→0 and labels the button with the mode now selected:
    ''' 1 Isometrico, 2 Total, 3 Circuito, 4 Linea, 0 Spool. The first click from 0 shows
    ''' Isometrico; values outside 0 to 4 do nothing.
    ''' </summary>
    Private Sub Bt_imprimir_welding_Total_Iso_Circuito_Linea_Spool(sender As Button, e As EventArgs)
        If imprimir_IsoCircuitoLineaSpool = 0 Then
            sender.Text = "Isometrico"
            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
            imprimir_IsoCircuitoLineaSpool = 1
        ElseIf imprimir_IsoCircuitoLineaSpool = 1 Then
            sender.Text = "Total"
            sender.BackColor = Color.PaleGoldenrod
            sender.ForeColor = SystemColors.ControlText
            imprimir_IsoCircuitoLineaSpool = 2
        ElseIf imprimir_IsoCircuitoLineaSpool = 2 Then
            sender.Text = "Circuito"
            sender.BackColor = Color.PaleVioletRed
            sender.ForeColor = SystemColors.ControlText
            imprimir_IsoCircuitoLineaSpool = 3

        ElseIf imprimir_IsoCircuitoLineaSpool = 3 Then
            sender.Text = "Linea"
            sender.BackColor = Color.PaleTurquoise
            sender.ForeColor = SystemColors.ControlText
            imprimir_IsoCircuitoLineaSpool = 4

        ElseIf imprimir_IsoCircuitoLineaSpool = 4 Then
            sender.Text = "Spool"
            sender.BackColor = Color.Aquamarine
            sender.ForeColor = SystemColors.ControlText
            imprimir_IsoCircuitoLineaSpool = 0
        End If
    End Sub

    ''' <summary>
    ''' Builds the filter fragment and file name for the chosen scope, checks the isometric id, and
    ''' passes both to Exportar.imprimir. Reduced mode always prints one isometric; normal mode
    ''' follows imprimir_IsoCircuitoLineaSpool.
    ''' </summary>
    Private Sub imprimir_wb_seleccionado(sender As Button, e As EventArgs)
        Dim query_, NombreArchivo As String
        If imprimir_NormalReducido = 0 Then
            If imprimir_IsoCircuitoLineaSpool = 1 Then
                ' CLng(Val()) turns the text into a number before it goes into the fragment: 12abc
                ' gives 12, and non-numeric text gives 0.
                query_ = "i.id_isometrico = " & CLng(Val(TextBox4.Text))
                NombreArchivo = "asunto_" & asunto_ & "isometrico_" & TextBox1.Text
            ElseIf imprimir_IsoCircuitoLineaSpool = 3 Then
                query_ = "u.id_circuito = " & CLng(Val(TextBox6.Text))
                NombreArchivo = "asunto_" & asunto_ & "circuito_" & TextBox6.Text
            ElseIf imprimir_IsoCircuitoLineaSpool = 0 Then
                query_ = "i.id_asunto = " & id_asunto_
                NombreArchivo = "asunto_" & asunto_
            ElseIf imprimir_IsoCircuitoLineaSpool = 2 Then
                query_ = "i.id_asunto = " & id_asunto_
                NombreArchivo = "asunto_" & asunto_
            ElseIf imprimir_IsoCircuitoLineaSpool = 4 Then
                query_ = "i.id_asunto = " & id_asunto_
                NombreArchivo = "asunto_" & asunto_
            End If
        Else
            query_ = "i.id_isometrico = " & CLng(Val(TextBox4.Text))
            NombreArchivo = "asunto_" & asunto_ & "isometrico_" & TextBox1.Text
        End If

        ' The check runs after the fragment is built but before Exportar is created, so nothing is
        ' exported when an isometric print has no id. Without it, Val would turn the empty text
        ' into id 0.
        If TextBox4.Text = "" AndAlso (imprimir_NormalReducido <> 0 OrElse imprimir_IsoCircuitoLineaSpool = 1) Then
            MsgBox("Introduce un isometrico")
            Exit Sub
        End If

        Dim ex As New Exportar(id_asunto_, _auth_id, id_cliente_)

        ex.imprimir(imprimir_NormalReducido, query_, NombreArchivo, TextBox1.Text)
        If imprimir_NormalReducido = 0 Then
            ' These file names are built here and not read from Exportar, so they must match the
            ' name it writes: the normal print goes to the folder chosen in its folder dialog, the
            ' reduced one to My Documents.
            MsgBox("El WeldingBook ya está disponible en la carpeta elegida con el nombre Welding Book- Bilingue_" & NombreArchivo & ".xlsx")
        Else
            MsgBox("El WeldingBook ya está disponible en mis documentos con el nombre Welding Book- Bilingue_reducido_" & NombreArchivo & ".xlsx")
        End If
    End Sub

    ''' <summary>
    ''' Uses the same scope selection as imprimir_wb_seleccionado but ignores
    ''' imprimir_NormalReducido, so only scope 1 requires TextBox4, and the export goes through
    ''' Exportar.imprimirHuelva.
    ''' </summary>
    Private Sub imprimir_wb_Huelva(sender As Button, e As EventArgs)
        Dim query_, NombreArchivo As String
        If imprimir_IsoCircuitoLineaSpool = 1 Then
            query_ = "i.id_isometrico = " & CLng(Val(TextBox4.Text))
            NombreArchivo = "asunto_" & asunto_ & "isometrico_" & TextBox1.Text
        ElseIf imprimir_IsoCircuitoLineaSpool = 3 Then
            query_ = "u.id_circuito = " & CLng(Val(TextBox6.Text))
            NombreArchivo = "asunto_" & asunto_ & "circuito_" & TextBox6.Text
        ElseIf imprimir_IsoCircuitoLineaSpool = 0 Then
            query_ = "i.id_asunto = " & id_asunto_
            NombreArchivo = "asunto_" & asunto_
        ElseIf imprimir_IsoCircuitoLineaSpool = 2 Then
            query_ = "i.id_asunto = " & id_asunto_
            NombreArchivo = "asunto_" & asunto_
        ElseIf imprimir_IsoCircuitoLineaSpool = 4 Then
            query_ = "i.id_asunto = " & id_asunto_
            NombreArchivo = "asunto_" & asunto_
        End If

        If TextBox4.Text = "" AndAlso imprimir_IsoCircuitoLineaSpool = 1 Then
            MsgBox("Introduce un isometrico")
            Exit Sub
        End If

        Dim ex As New Exportar(id_asunto_, _auth_id, id_cliente_)

        ex.imprimirHuelva(query_, NombreArchivo, TextBox1.Text)
        ' imprimirHuelva saves into the folder chosen in its folder dialog, under the template's name.
        MsgBox("El WeldingBook ya está disponible en la carpeta elegida con el nombre WMappPlantilla Rev2Huelva_" & NombreArchivo & ".xlsx")

    End Sub


End Class
