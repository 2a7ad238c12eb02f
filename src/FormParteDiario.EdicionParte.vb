' Drives the daily report editing screen: the user picks the person in charge and a date, which
' loads that day's report into DataGridView10, then picks a project, sub-task and work order to
' add hour columns, and types hours per employee. Most handlers build a fresh Parte_Diario from
' the form's asunto, _auth_id, id_cliente and id_obra_generica fields and discard it, so state
' carried between handlers lives in form fields: the hour flags, cod_impro, motivo_inc, tnp_ot,
' fila_parte_horas, columna_parte_horas and valor_horas. Editing an hour cell either fills the
' cells to its right and recomputes the row totals through sumar_hr, or opens the SplitContainer2
' panel, whose check boxes and combos set those fields and rebuild the hour label. Button77 saves
' the grid and creates a report header first when no report number is shown.
Imports MySql.Data.MySqlClient
Imports Renci.SshNet
Imports System.CodeDom.Compiler
Imports System.DirectoryServices

Imports DataGridViewAutoFilter
Imports System.Net.Mail
Imports System.ServiceProcess
Imports System.Timers
Imports System.Runtime.ExceptionServices

Partial Public Class FormParteDiario
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Binds the project list, selects the form's saved asunto and builds the employee grid; the
    ''' grid's value changes are served by Form_Produccion's DataGridView9 handler, which is added
    ''' each time the form loads.
    ''' </summary>
    Private Sub FormParteDiario_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim P As New Parte_Diario(asunto, _auth_id, id_cliente, id_obra_generica)
        Dim resp_pd = P.GetResponsable_Parte_Diario(_auth_id)

        Dim asuntos = P.GetAsuntos
        ComboBox1.DisplayMember = "nombre"
        ComboBox1.ValueMember = "codigo"
        ' DisplayMember and ValueMember are set before the DataSource, so that the
        ' SelectedIndexChanged that binding fires reads the first project's "codigo" and loads its
        ' sub-tasks; selecting the saved project loads them again when it is another one.
        ComboBox1.DataSource = asuntos
        ComboBox1.SelectedValue = asunto

        P.añadir_grid_empleados_obra()
        AddHandler DataGridView10.CellValueChanged, AddressOf Form_Produccion.DataGridView9_CellValueChanged
    End Sub

    ''' <summary>
    ''' Looks up the typed code, shows its code and name, and asks parte_horas_fecha for that
    ''' person's report on DateTimePicker6's date. A result of -1 means no report exists, so
    ''' TextBox101 is cleared and Button77 will create one; any other number is shown and its
    ''' employees are loaded. An unknown code returns no rows and leaves every box as it was.
    ''' </summary>
    Private Sub Button66_Click(sender As Object, e As EventArgs) Handles Button66.Click

        Dim dt As New DataTable
        ' The text entered must be a numeric employee code. Cancelling or typing letters gives 0.
        Dim codigo As Integer = Val(InputBox("Introduce tu codigo de empleado", "CAMBIAR RESPONSABLE DE PARTE DIARIO", TextBox94.Text))

        Dim p As New Parte_Diario(asunto, _auth_id, id_cliente, id_obra_generica)

        dt = p.GetResponsable_Parte_Diario(codigo)

        For Each row In dt.Rows

            TextBox94.Text = row("codigo")
            TextBox95.Text = row("nombre")
            Dim resultado As Integer
            ' Same yyyy-MM-dd form that Button77 builds when saving, so lookup and save agree on
            ' the date.
            Dim fecha = DateTimePicker6.Value.ToString("yyyy-MM-dd")


            resultado = p.parte_horas_fecha(row("codigo"), fecha)
            If resultado <> -1 Then

                TextBox101.Text = resultado
                rellenar_nombresempleados_parte(resultado)

            Else

                TextBox101.ResetText()
            End If


        Next


    End Sub
    ''' <summary>
    ''' Rebuilds DataGridView10 for report numero_parte: the rows are cleared,
    ''' Formulario_Acceso.Vaciar_columnas is applied and añadir_grid_empleados_obra called, then one
    ''' row is added per employee in the report, with the code in column 0 and columns 1 to 3 empty.
    ''' The totals stay empty until sumar_hr runs.
    ''' </summary>
    Public Sub rellenar_nombresempleados_parte(ByVal numero_parte As Integer)

        Dim dt As New DataTable
        Dim p As New Parte_Diario(asunto, _auth_id, id_cliente, id_obra_generica)


        dt = p.extraer_datos_parte_solo_nombres(numero_parte)
        DataGridView10.Rows.Clear()
        Formulario_Acceso.Vaciar_columnas(DataGridView10)

        p.añadir_grid_empleados_obra()

        For Each row In dt.Rows


            DataGridView10.Rows.Add(row("cod_empleado"), Nothing, Nothing, Nothing)


        Next

    End Sub

    ''' <summary>
    ''' Reloads the sub-task list (ComboBox8) and the GetNot list (ComboBox9) for the chosen
    ''' project. A DataRowView value is read through Convert.ToString, the text "DataRowView" maps
    ''' to -1, and any other text goes through Val, so a non-numeric value becomes 0.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        Dim myItem = ComboBox1.SelectedValue

        Dim id_asunto As String

        'Si seleccionas algo

        If TypeOf myItem Is DataRowView Then


            id_asunto = Convert.ToString(myItem)


        Else

            id_asunto = ComboBox1.SelectedValue

        End If


        Dim p As New Parte_Diario(asunto, _auth_id, id_cliente, id_obra_generica)
        Dim dt As New DataTable
        Dim dt2 As New DataTable

        dt = p.GetSubasuntos(Val(IIf(id_asunto = "DataRowView", -1, id_asunto)))
        dt2 = p.GetNot(Val(IIf(id_asunto = "DataRowView", -1, id_asunto)))

        ComboBox8.DataSource = dt
        ComboBox8.DisplayMember = "nombre"
        ComboBox8.ValueMember = "codigo"

        ComboBox9.DataSource = dt2
        ComboBox9.DisplayMember = "nombre"
        ComboBox9.ValueMember = "codigo"
    End Sub

    ''' <summary>
    ''' Passes fijar_ot, the selected sub-task and work order and the three combo texts to
    ''' añadir_columnas_grid_empleados_obra to add hour columns. With nothing selected,
    ''' SelectedValue is Nothing and the Integer conversion gives 0.
    ''' </summary>
    Private Sub Button79_Click(sender As Object, e As EventArgs) Handles Button79.Click

        Dim subasunto_code As Integer = ComboBox8.SelectedValue
        Dim ot_tnp As Integer = ComboBox9.SelectedValue

        Dim nombre_asunto = ComboBox1.Text
        Dim nombre_not = ComboBox8.Text
        Dim nombre_tnp = ComboBox9.Text

        Dim P As New Parte_Diario(asunto, _auth_id, id_cliente, id_obra_generica)


        P.añadir_columnas_grid_empleados_obra(fijar_ot, subasunto_code, ot_tnp, nombre_asunto, nombre_not, nombre_tnp)

    End Sub

    ''' <summary>
    ''' Sends the same values as Button79 to añadir_n_ot_a_subasunto with fijar_subasunto, then
    ''' selects the same work order in Form_Produccion's ComboBox5 so that form matches.
    ''' </summary>
    Private Sub Button82_Click(sender As Object, e As EventArgs) Handles Button82.Click

        Dim subasunto_code As Integer = ComboBox8.SelectedValue
        Dim ot_tnp As Integer = ComboBox9.SelectedValue
        Dim nombre_asunto = ComboBox1.Text
        Dim nombre_not = ComboBox8.Text
        Dim nombre_tnp = ComboBox9.Text

        Dim P As New Parte_Diario(asunto, _auth_id, id_cliente, id_obra_generica)
        'cargar subasunto realmente es cargar obra 

        P.añadir_n_ot_a_subasunto(fijar_subasunto, subasunto_code, ot_tnp, nombre_asunto, nombre_not, nombre_tnp)

        Form_Produccion.ComboBox5.SelectedValue = ot_tnp


    End Sub

    ''' <summary>
    ''' Column 0 holds the employee code, and an edit in a row without one is undone with a message.
    ''' Columns past 3 are hour entries: with Tipo_Hora_Unico 0 the entry is written straight into
    ''' the row, and with 1 the SplitContainer2 panel opens so the hour types can be chosen.
    ''' </summary>
    Private Sub DataGridView10_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView10.CellEndEdit
        ' Mono makes the grid's new row a row of its own only after this event, and until then its cells read empty: the check runs once it has.
        If DataGridView10.Rows(e.RowIndex).IsNewRow AndAlso Type.GetType("Mono.Runtime") IsNot Nothing Then BeginInvoke(New DataGridViewCellEventHandler(AddressOf DataGridView10_CellEndEdit), sender, e) : Exit Sub
        Dim nombre_empleado As String = DataGridView10.Rows(e.RowIndex).Cells(0).Value

        If nombre_empleado = "" Then
            MsgBox("Introduzca un empleado, por favor")
            DataGridView10.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = ""

            Exit Sub
        End If


        ' Reset first so that a rejected edit or one in a low column leaves no stale position from
        ' an earlier edit in these shared fields.
        fila_parte_horas = 0
        columna_parte_horas = 0


        ' Columns 1 and 2 receive sumar_hr's totals, so only columns after 3 are treated as hour
        ' entries.
        If Integer.Parse(e.ColumnIndex.ToString) > 3 Then

            fila_parte_horas = Integer.Parse(e.RowIndex.ToString)
            columna_parte_horas = Integer.Parse(e.ColumnIndex.ToString)

            Dim P As Parte_Diario
            Dim valor As String

            If Tipo_Hora_Unico = 0 Then


                ' The 11 cells to the right of the edited one are cleared, so the grid must have
                ' at least 11 columns after it or the index fails.
                Dim i As Integer
                For i = 1 To 11

                    DataGridView10.Rows(fila_parte_horas).Cells(columna_parte_horas + i).Value = ""

                Next
                P = New Parte_Diario(asunto, _auth_id, id_cliente, id_obra_generica)
                ' A decimal comma becomes a dot before the value is built, which matches the
                ' dot-based Val reading in sumar_hr.
                valor = P.crear_nombre_Tipo_Hora_Unico(DataGridView10.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.Replace(",", "."))

                ' Cell +1 gets the next column's name and cell +2 gets column +2's name, or -1
                ' when that name contains "_ot": an edit in column 4 with column 6 named "37"
                ' writes 37, and with it named "x_ot" writes -1. Cell +3 then receives the built
                ' value, and sumar_hr recounts every row.
                DataGridView10.Rows(fila_parte_horas).Cells(columna_parte_horas + 1).Value = DataGridView10.Columns(columna_parte_horas + 1).Name

                DataGridView10.Rows(fila_parte_horas).Cells(columna_parte_horas + 2).Value = IIf(DataGridView10.Columns(columna_parte_horas + 2).Name.Contains("_ot"), -1, DataGridView10.Columns(columna_parte_horas + 2).Name)

                DataGridView10.Rows(fila_parte_horas).Cells(columna_parte_horas + 3).Value = ""
                DataGridView10.Rows(fila_parte_horas).Cells(columna_parte_horas + 3).Value = valor

                sumar_hr()

            ElseIf Tipo_Hora_Unico = 1 Then

                Dim subasunto_ot As Integer
                ' IIf's result goes into an Integer, so column +2's name must be numeric unless it
                ' contains "_ot", in which case GetTNP receives -1.
                subasunto_ot = IIf(DataGridView10.Columns(columna_parte_horas + 2).Name.Contains("_ot"), -1, DataGridView10.Columns(columna_parte_horas + 2).Name)

                Dim C As New Consultas_Form_Produccion(asunto, _auth_id, id_cliente)
                Dim dtimp, dtinc, dttnp As New DataTable

                dtimp = C.GetImproductivo
                dtinc = C.Getincidencias
                dttnp = C.GetTNP(subasunto_ot)
                Dim bs_imp As New BindingSource
                Dim bs_incidencias As New BindingSource
                Dim bs_tnp As New BindingSource

                bs_imp.DataSource = dtimp
                bs_incidencias.DataSource = dtinc
                bs_tnp.DataSource = dttnp

                ' Detached while the combos are rebound so that binding's own selection changes
                ' neither overwrite cod_impro, motivo_inc and tnp_ot nor rebuild the hour label;
                ' all three are attached again once bound.
                RemoveHandler ComboBox10.SelectedIndexChanged, AddressOf ComboBox10_SelectedIndexChanged
                RemoveHandler ComboBox11.SelectedIndexChanged, AddressOf ComboBox11_SelectedIndexChanged
                RemoveHandler ComboBox15.SelectedIndexChanged, AddressOf ComboBox15_SelectedIndexChanged

                ComboBox10.DataSource = bs_imp
                ComboBox10.DisplayMember = "codigo_improd"
                ComboBox10.ValueMember = "codigo"

                ComboBox11.DataSource = bs_incidencias
                ComboBox11.DisplayMember = "nombre"
                ComboBox11.ValueMember = "codigo"


                ComboBox15.DataSource = bs_tnp
                ComboBox15.DisplayMember = "nombre"
                ComboBox15.ValueMember = "codigo"
                AddHandler ComboBox10.SelectedIndexChanged, AddressOf ComboBox10_SelectedIndexChanged
                AddHandler ComboBox11.SelectedIndexChanged, AddressOf ComboBox11_SelectedIndexChanged
                AddHandler ComboBox15.SelectedIndexChanged, AddressOf ComboBox15_SelectedIndexChanged
                ' The typed hours and the cell position stay in form fields and the panel comes to
                ' the front over the grid; nothing is written to the row here.
                valor_horas = DataGridView10.Rows(fila_parte_horas).Cells(columna_parte_horas).Value.ToString
                SplitContainer2.Visible = True

                SplitContainer2.BringToFront()


            End If


        End If

    End Sub

    ''' <summary>
    ''' Recomputes column 1 (normal hours) and column 2 (overtime) for every row from the counter
    ''' columns, those whose name before the first "_" is one of the nine words below, and
    ''' overwrites both totals on each call. For example, a row with "uno_a" = "2.5_1_0", "dos_b" =
    ''' "1_0_1" and "tres_c" = "3_1_1" gets 5.5 and 4, because a value flagged for both counts in
    ''' both totals.
    ''' </summary>
    Public Sub sumar_hr()

        Dim contadores As New ArrayList
        contadores.Add("uno")
        contadores.Add("dos")
        contadores.Add("tres")
        contadores.Add("cuatro")
        contadores.Add("cinco")
        contadores.Add("seis")
        contadores.Add("siete")
        contadores.Add("ocho")
        contadores.Add("nueve")


        For Each row As DataGridViewRow In DataGridView10.Rows
            Dim totalFilaN As Double = 0D 'horas simples
            Dim totalFilaO As Double = 0D 'horas extras
            Dim celda As String

            For Each col As DataGridViewColumn In DataGridView10.Columns

                ' When a name has no "_", Split returns the whole name, so a column named just
                ' "uno" counts too.
                celda = col.Name.Split("_")(0)

                If contadores.Contains(celda) Then

                    ' A counter cell's value must have at least three parts separated by "_". The
                    ' first part is the hours, the second is 1 for normal hours and the third is 1
                    ' for overtime. For example, "2.5_1_0" adds 2.5 to the normal total only. The hours
                    ' are written with a dot, which Val reads whatever the culture.
                    If DataGridView10.Rows(row.Index).Cells(col.Index).Value <> "" Then


                        If DataGridView10.Rows(row.Index).Cells(col.Index).Value.split("_")(1) = 1 Then

                            totalFilaN += Val(DataGridView10.Rows(row.Index).Cells(col.Index).Value.split("_")(0))
                        End If

                        If DataGridView10.Rows(row.Index).Cells(col.Index).Value.split("_")(2) = 1 Then
                            totalFilaO += Val(DataGridView10.Rows(row.Index).Cells(col.Index).Value.split("_")(0))
                        End If


                    End If
                End If
            Next
            DataGridView10.Rows(row.Index).Cells(1).Value = totalFilaN
            DataGridView10.Rows(row.Index).Cells(2).Value = totalFilaO

        Next

    End Sub
    Private Sub Button77_Click(sender As Button, e As EventArgs) Handles Button77.Click


        ' Month and day are zero-padded, so month 3 and day 5 become "03" and "05".
        Dim fecha_insert = DateTimePicker6.Value.Year & "-" & Format(DateTimePicker6.Value.Month, "00") & "-" & Format(DateTimePicker6.Value.Day, "00")
        ' TextBox94 must hold the numeric code set by Button66, or Integer.Parse throws.
        Dim aut_id As Integer = Integer.Parse(TextBox94.Text)
        Dim id_parte As Integer

        ' No report number shown means none exists for this date: a header is created, its rows
        ' saved and its projects attached through cargar_asuntos_parte. TextBox101 stays empty
        ' afterwards, so clicking again takes this branch again.
        If TextBox101.Text = "" Then


            Dim p As New Parte_Diario(asunto, _auth_id, id_cliente, id_obra_generica)
            id_parte = p.generar_parte_produccion(fecha_insert, aut_id)

            p.guardar_parte_de_produccion2(id_parte)
            p.cargar_asuntos_parte(id_parte)


        Else
            ' A shown number is the report loaded for this date: the rows are saved under it.
            id_parte = Integer.Parse(TextBox101.Text)
            Dim p As New Parte_Diario(asunto, _auth_id, id_cliente, id_obra_generica)
            p.guardar_parte_de_produccion2(id_parte)
        End If

        MsgBox("Se ha guardado el parte con número " & id_parte)

    End Sub

    ''' <summary>
    ''' Stores the normal-hours flag and rebuilds the hour label. Normal hours and overtime exclude
    ''' each other: unchecking CheckBox15 runs its own handler, which also rebuilds the label, and
    ''' h_extras is then forced to 0.
    ''' </summary>
    Private Sub CheckBox23_CheckedChanged(sender As CheckBox, e As EventArgs) Handles CheckBox23.CheckedChanged

        Dim p As New Parte_Diario(asunto, _auth_id, id_cliente, id_obra_generica)
        h_normales = p.valor_varible2(sender)
        If h_normales = 1 Then
            CheckBox15.Checked = False
            h_extras = 0
        End If

        p.crear_label_horas(tb_select, tb_value)
    End Sub

    ''' <summary>
    ''' Mirror of CheckBox23: checking overtime unchecks CheckBox23 and sets h_normales to 0.
    ''' </summary>
    Private Sub CheckBox15_CheckedChanged(sender As CheckBox, e As EventArgs) Handles CheckBox15.CheckedChanged

        Dim p As New Parte_Diario(asunto, _auth_id, id_cliente, id_obra_generica)
        h_extras = p.valor_varible2(sender)
        If h_extras = 1 Then
            CheckBox23.Checked = False
            h_normales = 0
        End If

        p.crear_label_horas(tb_select, tb_value)
    End Sub

    ''' <summary>
    ''' This handler and the check box handlers below each store one hour-type flag and rebuild the
    ''' label from tb_select and tb_value, without touching one another.
    ''' </summary>
    Private Sub CheckBox16_CheckedChanged(sender As CheckBox, e As EventArgs) Handles CheckBox16.CheckedChanged

        Dim p As New Parte_Diario(asunto, _auth_id, id_cliente, id_obra_generica)
        h_nocturnas = p.valor_varible2(sender)

        p.crear_label_horas(tb_select, tb_value)
    End Sub

    Private Sub CheckBox17_CheckedChanged(sender As CheckBox, e As EventArgs) Handles CheckBox17.CheckedChanged

        Dim p As New Parte_Diario(asunto, _auth_id, id_cliente, id_obra_generica)
        h_adm = p.valor_varible2(sender)

        p.crear_label_horas(tb_select, tb_value)
    End Sub

    Private Sub CheckBox18_CheckedChanged(sender As CheckBox, e As EventArgs) Handles CheckBox18.CheckedChanged

        Dim p As New Parte_Diario(asunto, _auth_id, id_cliente, id_obra_generica)
        h_festivas = p.valor_varible2(sender)

        p.crear_label_horas(tb_select, tb_value)
    End Sub

    Private Sub CheckBox19_CheckedChanged(sender As CheckBox, e As EventArgs) Handles CheckBox19.CheckedChanged

        Dim p As New Parte_Diario(asunto, _auth_id, id_cliente, id_obra_generica)
        h_reten = p.valor_varible2(sender)

        p.crear_label_horas(tb_select, tb_value)
    End Sub

    Private Sub CheckBox21_CheckedChanged(sender As CheckBox, e As EventArgs) Handles CheckBox21.CheckedChanged

        Dim p As New Parte_Diario(asunto, _auth_id, id_cliente, id_obra_generica)
        h_improd = p.valor_varible2(sender)

        p.crear_label_horas(tb_select, tb_value)
    End Sub

    Private Sub CheckBox22_CheckedChanged(sender As CheckBox, e As EventArgs) Handles CheckBox22.CheckedChanged

        Dim p As New Parte_Diario(asunto, _auth_id, id_cliente, id_obra_generica)
        h_incidencia = p.valor_varible2(sender)

        p.crear_label_horas(tb_select, tb_value)
    End Sub

    Private Sub CheckBox20_CheckedChanged(sender As CheckBox, e As EventArgs) Handles CheckBox20.CheckedChanged

        Dim p As New Parte_Diario(asunto, _auth_id, id_cliente, id_obra_generica)
        h_taller = p.valor_varible2(sender)

        p.crear_label_horas(tb_select, tb_value)
    End Sub

    Private Sub CheckBox25_CheckedChanged(sender As CheckBox, e As EventArgs) Handles CheckBox25.CheckedChanged

        Dim p As New Parte_Diario(asunto, _auth_id, id_cliente, id_obra_generica)
        h_tnp = p.valor_varible2(sender)

        p.crear_label_horas(tb_select, tb_value)
    End Sub

    ''' <summary>
    ''' Stores the chosen non-productive code and rebuilds the label; CellEndEdit detaches this
    ''' handler while it rebinds the combo.
    ''' </summary>
    Private Sub ComboBox10_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox10.SelectedIndexChanged
        cod_impro = ComboBox10.SelectedValue

        Dim p As New Parte_Diario(asunto, _auth_id, id_cliente, id_obra_generica)
        p.crear_label_horas(tb_select, tb_value)
    End Sub

    ''' <summary>
    ''' Stores the chosen incidence reason and rebuilds the label; detached during rebinding like
    ''' ComboBox10's handler.
    ''' </summary>
    Private Sub ComboBox11_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox11.SelectedIndexChanged
        motivo_inc = ComboBox11.SelectedValue

        Dim p As New Parte_Diario(asunto, _auth_id, id_cliente, id_obra_generica)
        p.crear_label_horas(tb_select, tb_value)

    End Sub

    ''' <summary>
    ''' Stores the chosen TNP work order, loaded by GetTNP for the edited column's sub-task, and
    ''' rebuilds the label.
    ''' </summary>
    Private Sub ComboBox15_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox15.SelectedIndexChanged
        tnp_ot = ComboBox15.SelectedValue

        Dim p As New Parte_Diario(asunto, _auth_id, id_cliente, id_obra_generica)
        p.crear_label_horas(tb_select, tb_value)
    End Sub
End Class
