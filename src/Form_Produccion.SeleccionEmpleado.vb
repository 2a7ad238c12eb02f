' Handles picking an employee and a date on the production form. It loads the employee's client
' category, labour type and recording flag, totals the hours already booked that day, suggests the
' hours still to enter, and colours the employee box by whether the date falls inside the
' employee's listing period. Changing the employee (ComboBox16), the date (DateTimePicker1) or the
' team leader (ComboBox1) reruns parts of this chain. Double-clicking any list box entry sets
' ComboBox16.SelectedValue, which raises the employee handler again. Each database method opens
' its own Conexion and closes it before returning, while tabla6, tabla7, cuenta and
' cuenta_empleados are shared with the rest of the form.
Imports MySqlConnector
Imports System
Imports System.Data
Imports System.Drawing.Printing
Imports System.Drawing


Imports DataGridViewAutoFilter
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.Logging
Imports System.Net.Mail
Imports System.Collections
Partial Public Class Form_Produccion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Counter shown in TextBox6; both the date handler and the ComboBox1 handler reset it to 0
    ''' together with cuenta_empleados.
    ''' </summary>
    Dim cuenta As Integer

    Friend WithEvents CheckBox6 As CheckBox
    Friend WithEvents ListBox3 As ListBox
    Friend WithEvents ListBox2 As ListBox
    ''' <summary>
    ''' TextBox2 and TextBox3 show the summed hr and hcl of the normal hour types, and TextBox5 and
    ''' TextBox4 show the same sums for the second group of types; calculo_horas_dia fills all four.
    ''' </summary>
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents TextBox5 As TextBox
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents TextBox2 As TextBox
    ''' <summary>
    ''' TextBox34 shows the category, TextBox35 the labour type and TextBox36 the selected employee
    ''' id, all set from the ComboBox16 handler.
    ''' </summary>
    Friend WithEvents TextBox36 As TextBox
    Friend WithEvents TextBox35 As TextBox
    Friend WithEvents TextBox34 As TextBox


    ''' <summary>
    ''' Runs two lookups for the selected employee in the current obra_generica: the category and
    ''' flag first, then the joined category and labour-type names. Whenever one finds nothing, the
    ''' Tipo_mo_solvirel dialog opens instead. It then refreshes the hours, the listing colour and
    ''' the employee data.
    ''' </summary>
    Private Sub ComboBox16_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox16.SelectedIndexChanged

        Dim cone As New Conexion
        Dim resultado As MySqlDataReader
        Dim dato_empleado As Integer = ComboBox16.SelectedValue
        ' Mono raises SelectedIndexChanged before it sets Text, so the name is read from the item.
        Dim nombre_empleado As String = ComboBox16.GetItemText(ComboBox16.SelectedItem)


        If cone.isOpen = False Then
            cone.abrirConexion()

        End If

        Dim sql As String
        ' The employee is matched by either id column. If no listing row with a category exists,
        ' Tipo_mo_solvirel opens as a dialog, given a one-row table (nombre, idnombre) for this
        ' employee and the picked date.
        sql = "SELECT id_empleados_produccion, Categoria_zalreto, grabar_norravex FROM gstpr_prod_empleadosmeisa 
           WHERE Categoria_zalreto IS NOT NULL AND obra_generica = " & id_obra_generica & " AND (id_empleados= " & dato_empleado & " Or id_empleado_no_solvirel= " & dato_empleado & ")"
        ' Only rows with a non-null Categoria_zalreto count, so an employee listed without a
        ' category still takes the dialog path.
        resultado = cone.consulta(sql)

        If resultado.HasRows <> True Then


            Dim table As New DataTable
            Dim row As DataRow
            Dim col1 As DataColumn
            Dim col2 As DataColumn

            col1 = New DataColumn("nombre", Type.GetType("System.String"))
            col2 = New DataColumn("idnombre", Type.GetType("System.Int32"))
            table.Columns.Add(col1)
            table.Columns.Add(col2)

            row = table.NewRow()
            row(col1) = nombre_empleado
            row(col2) = dato_empleado
            table.Rows.Add(row)

            Tipo_mo_solvirel.tabla_empleado = table

            Tipo_mo_solvirel.DateTimePicker9.Value = DateTimePicker1.Value
            Tipo_mo_solvirel.obra_generica = id_obra_generica
            Tipo_mo_solvirel.id_cliente_ = id_cliente

            ' ShowDialog blocks until the dialog closes, so the second query below only runs after
            ' the user has dealt with the dialog.
            Tipo_mo_solvirel.ShowDialog()


        Else

            While resultado.Read


                TextBox34.Text = resultado.Item("Categoria_zalreto")


                ' A NULL flag becomes an empty string, so only the literal "N" unchecks
                ' CheckBox11; NULL or any other value leaves it checked.
                If IIf(IsDBNull(resultado.Item("grabar_norravex")), "", resultado.Item("grabar_norravex")) = "N" Then

                    CheckBox11.Checked = False
                Else
                    CheckBox11.Checked = True
                End If


            End While

        End If
        Dim sql2 As String

        resultado.Close()


        ' The LEFT JOINs turn the stored ids into names, and a missing category or type row yields
        ' NULL, which the loop below shows as an empty text.
        sql2 = "SELECT em.id_empleados_produccion, cc.categoria_cliente, tm.tipo_mo_solvirel, grabar_norravex FROM gstpr_prod_empleadosmeisa AS em
LEFT JOIN gstpr_prod_categorias_clientes AS cc ON cc.id_categoria_cliente=em.Categoria_zalreto
LEFT JOIN gstpr_prod_tipo_mano_obra_solvirel AS tm ON tm.id_tipo_mo_solvirel=em.tipo_mo_solvirel
           WHERE em.tipo_mo_solvirel IS NOT NULL AND obra_generica = " & id_obra_generica & " AND (em.id_empleados= " & dato_empleado & " Or em.id_empleado_no_solvirel= " & dato_empleado & ")"

        resultado = cone.consulta(sql2)

        ' If no row has a labour type, the dialog opens again, so an employee lacking both
        ' category and type sees it twice.
        If resultado.HasRows <> True Then
            resultado.Close()

            Dim table As New DataTable
            Dim row As DataRow
            Dim col1 As DataColumn
            Dim col2 As DataColumn

            col1 = New DataColumn("nombre", Type.GetType("System.String"))
            col2 = New DataColumn("idnombre", Type.GetType("System.Int32"))
            table.Columns.Add(col1)
            table.Columns.Add(col2)

            row = table.NewRow()
            row(col1) = nombre_empleado
            row(col2) = dato_empleado
            table.Rows.Add(row)

            Tipo_mo_solvirel.tabla_empleado = table

            Tipo_mo_solvirel.DateTimePicker9.Value = DateTimePicker1.Value
            Tipo_mo_solvirel.obra_generica = id_obra_generica


            Tipo_mo_solvirel.ShowDialog()


        Else

            While resultado.Read

                TextBox34.Text = IIf(IsDBNull(resultado.Item("categoria_cliente")), "", resultado.Item("categoria_cliente"))
                TextBox35.Text = IIf(IsDBNull(resultado.Item("tipo_mo_solvirel")), "", resultado.Item("tipo_mo_solvirel"))

                If IIf(IsDBNull(resultado.Item("grabar_norravex")), "", resultado.Item("grabar_norravex")) = "N" Then

                    CheckBox11.Checked = False
                Else
                    CheckBox11.Checked = True
                End If

            End While

            resultado.Close()
        End If

        ' The connection is closed before the helpers run, because each helper opens its own
        ' Conexion. calculo_horas_dia and consulta_ult_dia both read ComboBox16.SelectedValue,
        ' which is already set by this point.
        ComboBox16.Focus()
        cone.cerrarConexion()
        calculo_horas_dia()
        TextBox36.Text = ComboBox16.SelectedValue
        consulta_ult_dia()
        actualizar_empleados()


    End Sub
    ''' <summary>
    ''' Builds the picked day's date string, reads its holiday flag for asunto, sums the employee's
    ''' booked hr and hcl for two groups of hour types, and shows them. Unless CheckBox6 is checked,
    ''' it then presets the four NumericUpDowns with the remaining hours.
    ''' </summary>
    Private Sub calculo_horas_dia()

        Dim cone As New Conexion
        Dim resultado As MySqlDataReader
        Dim dato_empleado As Integer = ComboBox16.SelectedValue
        Dim nombre_empleado As String = ComboBox16.Text
        Dim valor_día As String
        valor_día = DateTimePicker1.Value.Year
        Dim valor_mes As String = Format(DateTimePicker1.Value.Month, "00")
        Dim valor_dia As String = Format(DateTimePicker1.Value.Day, "00")
        Dim fecha_entera As String
        ' Produces year-month-day with zero-padded month and day, so month 3 and day 5 become
        ' "-03-05" after the year.
        fecha_entera = valor_día + "-" + valor_mes + "-" + valor_dia
        If cone.isOpen = False Then
            cone.abrirConexion()

        End If
        Dim festivo As Integer
        Dim hr_normal As Double
        Dim hr_espacio As Double
        Dim hr_normalcl As Double
        Dim hr_espaciocl As Double

        Dim sql3 As String
        ' When the calendar has no row for the date, festivo stays 0 and the day is treated as a
        ' working day; with several rows, the last one read wins.
        sql3 = "SELECT festivo FROM gstpr_prod_calendario WHERE fecha= '" & fecha_entera & "' AND id_asunto= " & asunto
        resultado = cone.consulta(sql3)

        While resultado.Read
            festivo = resultado.Item("festivo")

        End While
        resultado.Close()

        Dim sql As String


        ' The LEFT JOIN with n.fecha_eliminacion IS NULL keeps production rows whose note is not
        ' deleted, and also rows with no matching note at all, since those join to NULL.
        sql = "SELECT SUM(p.hr) AS hr, SUM(p.hcl) AS hcl FROM gstpr_prod_produccion AS p
LEFT JOIN gstpr_prod_not as n on n.id_not=p.id_not
WHERE n.fecha_eliminacion IS NULL AND p.fecha= '" & fecha_entera & "' AND p.id_empleado= " & dato_empleado & " AND p.id_tipohora IN (1, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15) AND p.fecha_elimina IS NULL"
        resultado = cone.consulta(sql)

        While resultado.Read

            ' SUM returns NULL when no row matches, which is mapped to 0 here so the formatting
            ' below always gets a number.
            hr_normal = IIf(IsDBNull(resultado.Item("hr")), 0, resultado.Item("hr"))
            hr_normalcl = IIf(IsDBNull(resultado.Item("hcl")), 0, resultado.Item("hcl"))


        End While
        resultado.Close()

        Dim sql2 As String


        sql2 = "SELECT SUM(p.hr) AS hr1, SUM(p.hcl) AS hcl1 FROM gstpr_prod_produccion as p 
LEFT JOIN gstpr_prod_not as n on n.id_not=p.id_not
WHERE n.fecha_eliminacion IS NULL AND p.fecha= '" & fecha_entera & "' AND p.id_empleado= " & dato_empleado & " AND p.id_tipohora IN (2, 3, 4, 5, 16, 17) AND p.fecha_elimina IS NULL"
        resultado = cone.consulta(sql2)

        While resultado.Read

            hr_espacio = IIf(IsDBNull(resultado.Item("hr1")), 0, resultado.Item("hr1"))
            hr_espaciocl = IIf(IsDBNull(resultado.Item("hcl1")), 0, resultado.Item("hcl1"))


        End While
        resultado.Close()

        cone.cerrarConexion()
        ' The "N" format adds grouping and two decimals. The NumericUpDown presets below read
        ' these texts back with Val, not the Double variables.
        TextBox2.Text = Format(hr_normal, "N")
        TextBox5.Text = Format(hr_espacio, "N")
        TextBox3.Text = Format(hr_normalcl, "N")
        TextBox4.Text = Format(hr_espaciocl, "N")

        ' When CheckBox6 is checked, the NumericUpDowns keep whatever values they already hold.
        If CheckBox6.Checked = True Then

        Else
            If festivo = 0 Then

                ' Working day: the suggestion is what remains of 8 hours, for example 5.5 booked
                ' gives 2.5, and anything above 8 gives 0.
                NumericUpDown1.Value = IIf(Val(TextBox2.Text) > 8, 0, 8 - Val(TextBox2.Text))
                NumericUpDown4.Value = 0
                ' NumericUpDown2 is set after NumericUpDown1 because NumericUpDown1's ValueChanged
                ' handler copies its value into NumericUpDown2. Setting it first would be
                ' overwritten; the same holds for NumericUpDown3 after NumericUpDown4.
                NumericUpDown2.Value = IIf(Val(TextBox3.Text) > 8, 0, 8 - Val(TextBox3.Text))
                NumericUpDown3.Value = 0
            ElseIf festivo = 1 Then
                ' Holiday: hr and its second group are negated, so the NumericUpDowns need a
                ' negative Minimum, since setting Value outside the range throws. hcl is capped at
                ' 12, for example 5 booked gives 7, and 14 booked gives 0. Other festivo values
                ' leave all four untouched.
                NumericUpDown1.Value = -Val(TextBox2.Text)
                NumericUpDown4.Value = -Val(TextBox5.Text)
                NumericUpDown2.Value = 12 - IIf(Val(TextBox3.Text) > 12, 12, Val(TextBox3.Text))
                NumericUpDown3.Value = 12 - IIf(Val(TextBox4.Text) > 12, 12, Val(TextBox4.Text))
            End If

        End If

    End Sub


    ''' <summary>
    ''' Reads the employee's listing entry and exit dates by id_empleados and colours ComboBox16.
    ''' Orange means the picked date is inside the listing or the exit date is NULL; cyan means the
    ''' date is outside it.
    ''' </summary>
    Private Sub consulta_ult_dia()

        Dim cone As New Conexion
        Dim resultado As MySqlDataReader
        Dim id_passwo As Integer = ComboBox16.SelectedValue
        Dim nombre_empleado As Date
        Dim fecha_ult_dia As Date
        If cone.isOpen = False Then
            cone.abrirConexion()

        End If
        Dim sql As String
        ' This matches on id_empleados only, unlike the ComboBox16 queries, which also accept
        ' id_empleado_no_solvirel.
        sql = "SELECT entra_listado_zalreto, sale_listado_zalreto FROM gstpr_prod_empleadosmeisa WHERE id_empleados = " & id_passwo & " AND obra_generica = " & id_obra_generica
        resultado = cone.consulta(sql)

        While resultado.Read


            nombre_empleado = IIf(IsDBNull(resultado.Item("entra_listado_zalreto")), "01/01/2000", resultado.Item("entra_listado_zalreto"))
            fecha_ult_dia = IIf(IsDBNull(resultado.Item("sale_listado_zalreto")), "01/01/2000", resultado.Item("sale_listado_zalreto"))

        End While
        resultado.Close()
        cone.cerrarConexion()

        ' The literal has equal day and month, so converting it to Date for the comparison gives
        ' the same day under any culture.
        If fecha_ult_dia = "01/01/2000" Then

            ComboBox16.BackColor = Color.FromArgb(255, 192, 128)

        Else
            ' Adding one day keeps the whole exit day and the day after inside the range, even
            ' when the picker's value carries a time of day. Only a date before entry, or more
            ' than a day after exit, turns the box cyan.
            If DateTimePicker1.Value < nombre_empleado Or DateTimePicker1.Value > fecha_ult_dia.AddDays(1) Then

                ComboBox16.BackColor = Color.Cyan


            Else
                ComboBox16.BackColor = Color.FromArgb(255, 192, 128)
            End If
        End If

    End Sub
    ''' <summary>
    ''' A date change recomputes the hours and the listing colour for the current employee. It also
    ''' clears the per-day count and list, rebuilds the three list boxes, and checks signature
    ''' permissions for the ComboBox5 value on that day.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged

        calculo_horas_dia()
        consulta_ult_dia()
        actualizar_empleados()


        ' Clearing cuenta_empleados before consulta_ultimo_responsable matters, because that
        ' method copies the list into ListBox3.
        cuenta = 0
        If Not IsNothing(cuenta_empleados) Then

            cuenta_empleados.Clear()

        End If


        TextBox6.Text = cuenta
        consulta_ultimo_responsable(ListBox1)
        comprobar_hora_firma_permisos(ComboBox5.SelectedValue, DateTimePicker1.Value.ToString("yyyy-MM-dd"))
    End Sub

    Private Sub NumericUpDown1_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown1.ValueChanged
        ' Rewrites the shown text with a decimal comma; the same change is repeated in each
        ' NumericUpDown handler below.
        NumericUpDown1.Text = NumericUpDown1.Text.Replace(".", ",")


        ' Mirrors NumericUpDown1 into NumericUpDown2, so entering normal hours also sets the
        ' second value, which can then be edited on its own.
        NumericUpDown2.Value = NumericUpDown1.Value

    End Sub

    Private Sub NumericUpDown2_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown2.ValueChanged
        NumericUpDown2.Text = NumericUpDown2.Text.Replace(".", ",")


    End Sub

    Private Sub NumericUpDown3_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown3.ValueChanged

        NumericUpDown3.Text = NumericUpDown3.Text.Replace(".", ",")
    End Sub

    Private Sub NumericUpDown4_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown4.ValueChanged
        NumericUpDown4.Text = NumericUpDown4.Text.Replace(".", ",")
        ' Mirrors NumericUpDown4 into NumericUpDown3 in the same way as NumericUpDown1 into
        ' NumericUpDown2.
        NumericUpDown3.Value = NumericUpDown4.Value


    End Sub

    Private Sub NumericUpDown5_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown5.ValueChanged

        NumericUpDown5.Text = NumericUpDown5.Text.Replace(".", ",")
    End Sub

    Private Sub NumericUpDown6_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown6.ValueChanged
        NumericUpDown6.Text = NumericUpDown6.Text.Replace(".", ",")


    End Sub

    ''' <summary>
    ''' The form background signals the CheckBox4 state and returns to the system colour when it is
    ''' cleared.
    ''' </summary>
    Private Sub CheckBox4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox4.CheckedChanged
        If CheckBox4.Checked = True Then
            Me.BackColor = Color.Aquamarine


        Else
            Me.BackColor = SystemColors.Control


        End If
    End Sub

    ''' <summary>
    ''' Both panels share one colour, following CheckBox5.
    ''' </summary>
    Private Sub CheckBox5_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox5.CheckedChanged
        If CheckBox5.Checked = True Then
            Panel1.BackColor = Color.Purple
            Panel2.BackColor = Color.Purple
        Else

            Panel1.BackColor = SystemColors.Control
            Panel2.BackColor = SystemColors.Control


        End If
    End Sub

    ''' <summary>
    ''' Stores the picked date as the employee's exit date in this obra_generica, matching
    ''' id_empleados only.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim cone As New Conexion

        Dim dato_empleado As Integer = ComboBox16.SelectedValue

        Dim valor_dia As String = DateTimePicker1.Value.Year
        Dim valor_mes As String = Format(DateTimePicker1.Value.Month, "00")
        Dim valor_dia2 As String = Format(DateTimePicker1.Value.Day, "00")

        Dim fecha_entera As String = valor_dia & "-" & valor_mes & "-" & valor_dia2


        If cone.isOpen = False Then
            cone.abrirConexion()

        End If

        Dim sql As String

        sql = "UPDATE gstpr_prod_empleadosmeisa SET sale_listado_zalreto='" & fecha_entera & "' WHERE id_empleados = " & dato_empleado & " AND obra_generica = " & id_obra_generica

        cone.manipuladorDatos(sql)

        cone.cerrarConexion()

        ComboBox16.Select()

    End Sub


    ''' <summary>
    ''' A new team leader resets the per-day count and list, then rebuilds the list boxes for that
    ''' leader.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged

        cuenta = 0
        If Not IsNothing(cuenta_empleados) Then

            cuenta_empleados.Clear()

        End If

        TextBox6.Text = cuenta


        'cargar los listbox
        consulta_ultimo_responsable(ListBox1)

    End Sub
    ''' <summary>
    ''' Fills ListBox1 with the employees listed on the picked date whose last responsible is the
    ''' ComboBox1 leader and who have no production row that day. ListBox2 gets the same filter for
    ''' every leader, and ListBox3 gets cuenta_empleados. The sender argument is not read; the
    ''' method always writes to ListBox1.
    ''' </summary>
    Private Sub consulta_ultimo_responsable(sender As ListBox)
        Dim cone As New Conexion
        ' No team leader chosen yet (the date may be changed first): there is no one to list.
        If IsNothing(ComboBox1.SelectedValue) Then Exit Sub

        If cone.isOpen = False Then
            cone.abrirConexion()

        End If

        Dim sql As String

        'recoger sólo los que estaban comisionados esa semana y ese día


        sql = "SELECT 
ur.cod_empleado, 
ur.cod_ultimo_responsable
FROM gstpr_prod_ultimo_responsable AS ur
LEFT JOIN gstpr_prod_empleadosmeisa AS e ON e.id_empleados=ur.cod_empleado
WHERE ur.cod_ultimo_responsable= " & ComboBox1.SelectedValue.ToString & " AND obra_generica = " & id_obra_generica & "
AND e.id_empleados IN (SELECT id_empleados FROM gstpr_prod_empleadosmeisa 
WHERE obra_generica = " & id_obra_generica & "
AND entra_listado_zalreto <='" & DateTimePicker1.Value.ToString("yyyy/MM/dd") & "' AND (sale_listado_zalreto >= '" & DateTimePicker1.Value.ToString("yyyy/MM/dd") & "' OR sale_listado_zalreto IS NULL) )
AND ur.cod_empleado NOT IN (
SELECT DISTINCT ur.cod_empleado
FROM gstpr_prod_ultimo_responsable AS ur
INNER JOIN gstpr_prod_produccion AS p ON p.id_empleado=ur.cod_empleado 
WHERE ur.cod_ultimo_responsable= " & ComboBox1.SelectedValue.ToString & " AND p.fecha = '" & DateTimePicker1.Value.ToString("yyyy/MM/dd") & "' AND p.fecha_elimina IS NULL)"


        'enlace con  mysqlddata
        Dim TableAdapter As New MySqlDataAdapter(sql, cone.conexion)
        ' The shared table is cleared before Fill because Fill adds to existing rows; without the
        ' clear, repeated calls would duplicate entries.
        tabla6.Clear()
        TableAdapter.Fill(tabla6)

        ' All three lists are cleared first so each call rebuilds them from scratch.
        ListBox1.Items.Clear()
        ListBox2.Items.Clear()
        ListBox3.Items.Clear()

        Dim dato As Integer

        ' Items are stored as Integer employee codes, which the click handlers convert back when
        ' they read SelectedItem.
        For Each dtrow In tabla6.Rows

            dato = dtrow("cod_empleado")
            ListBox1.Items.Add(dato)

        Next
        ' The second query drops the leader filter, and its exclusion covers a production row that
        ' day for any leader. It is ordered by leader, then employee.
        Dim sql2 As String

        'recoger sólo los que estaban comisionados esa semana y ese día


        sql2 = "SELECT 
ur.cod_empleado, 
ur.cod_ultimo_responsable
FROM gstpr_prod_ultimo_responsable AS ur
LEFT JOIN gstpr_prod_empleadosmeisa AS e ON e.id_empleados=ur.cod_empleado
WHERE obra_generica = " & id_obra_generica & "
AND e.id_empleados IN (SELECT id_empleados FROM gstpr_prod_empleadosmeisa 
WHERE obra_generica = " & id_obra_generica & "
AND entra_listado_zalreto <='" & DateTimePicker1.Value.ToString("yyyy/MM/dd") & "' AND (sale_listado_zalreto >= '" & DateTimePicker1.Value.ToString("yyyy/MM/dd") & "' OR sale_listado_zalreto IS NULL) )
AND ur.cod_empleado NOT IN (
SELECT DISTINCT ur.cod_empleado
FROM gstpr_prod_ultimo_responsable AS ur
INNER JOIN gstpr_prod_produccion AS p ON p.id_empleado=ur.cod_empleado
WHERE p.fecha = '" & DateTimePicker1.Value.ToString("yyyy/MM/dd") & "' AND p.fecha_elimina IS NULL) ORDER BY ur.cod_ultimo_responsable, ur.cod_empleado"


        'enlace con  mysqldata
        Dim TableAdapter2 As New MySqlDataAdapter(sql2, cone.conexion)
        ' tabla7 is cleared before Fill for the same reason as tabla6.
        tabla7.Clear()
        TableAdapter2.Fill(tabla7)

        Dim dato2 As String

        For Each dtrow In tabla7.Rows

            ' Each entry is "leader-employee", for example leader 12 and employee 345 give
            ' "12-345"; ListBox2_Click and ListBox2_DoubleClick split it back at the dash.
            dato2 = dtrow("cod_ultimo_responsable") & "-" & dtrow("cod_empleado")
            ListBox2.Items.Add(dato2)

        Next

        ' ListBox3 simply echoes cuenta_empleados, which the date and team-leader handlers empty
        ' beforehand.
        If Not cuenta_empleados Is Nothing Then

            For Each s As String In cuenta_empleados

                ListBox3.Items.Add(s)

            Next

        End If

        cone.cerrarConexion()

    End Sub


    Private Sub ListBox1_Click(sender As Object, e As EventArgs) Handles ListBox1.Click
        Dim cone As New Conexion


        If cone.isOpen = False Then
            cone.abrirConexion()

        End If

        Dim sql As String

        ' With no item selected, SelectedItem is Nothing and converts to 0, so the lookup runs for
        ' code 0.
        Dim dato_empleado As Integer = ListBox1.SelectedItem
        Dim nombre_empleado As String

        Dim resultado As MySqlDataReader

        sql = "SELECT nombre_completo FROM empleados
            WHERE cod_empleado= " & dato_empleado
        resultado = cone.consulta(sql)
        While resultado.Read

            nombre_empleado = resultado("nombre_completo")
        End While
        resultado.Close()



        cone.cerrarConexion()
        ' The tooltip shows the last name read, or nothing when no employee row matches the code.
        ToolTip1.SetToolTip(ListBox1, nombre_empleado)

    End Sub

    Private Sub ListBox1_DoubleClick(sender As Object, e As EventArgs) Handles ListBox1.DoubleClick

        Dim dato_empleado As Integer = ListBox1.SelectedItem

        ' Setting SelectedValue raises ComboBox16_SelectedIndexChanged when the selection changes,
        ' which reloads everything for that employee.
        ComboBox16.SelectedValue = dato_empleado

    End Sub

    ''' <summary>
    ''' Shows the full name of the clicked ListBox3 code as a tooltip, in the same way as
    ''' ListBox1_Click.
    ''' </summary>
    Private Sub ListBox3_Click(sender As Object, e As EventArgs) Handles ListBox3.Click
        Dim cone As New Conexion


        Dim dato_empleado As Integer = ListBox3.SelectedItem
        Dim nombre_empleado As String

        Dim resultado As MySqlDataReader
        If cone.isOpen = False Then
            cone.abrirConexion()

        End If
        Dim sql As String
        sql = "SELECT nombre_completo FROM empleados
            WHERE cod_empleado= " & dato_empleado
        resultado = cone.consulta(sql)
        While resultado.Read

            nombre_empleado = resultado("nombre_completo")
        End While
        resultado.Close()
        cone.cerrarConexion()
        ToolTip1.SetToolTip(ListBox3, nombre_empleado)

    End Sub

    Private Sub ListBox3_DoubleClick(sender As Object, e As EventArgs) Handles ListBox3.DoubleClick
        Dim dato_empleado As Integer = ListBox3.SelectedItem

        ComboBox16.SelectedValue = dato_empleado
    End Sub

    Private Sub ListBox2_Click(sender As Object, e As EventArgs) Handles ListBox2.Click
        Dim cone As New Conexion

        ' Index 1 of the split is the employee and index 0 the leader, so "12-345" gives 345 and
        ' 12.
        Dim dato_empleado As Integer = Split(ListBox2.SelectedItem, "-")(1)
        Dim dato_empleado2 As Integer = Split(ListBox2.SelectedItem, "-")(0)

        Dim nombre_completo As String

        Dim resultado As MySqlDataReader

        If cone.isOpen = False Then
            cone.abrirConexion()

        End If
        Dim sql As String
        sql = "SELECT nombre_completo FROM empleados
            WHERE cod_empleado= " & dato_empleado2
        resultado = cone.consulta(sql)
        While resultado.Read

            nombre_completo = resultado("nombre_completo")
        End While
        resultado.Close()

        Dim sql2 As String
        sql2 = "SELECT nombre_completo FROM empleados
            WHERE cod_empleado= " & dato_empleado

        resultado = cone.consulta(sql2)
        While resultado.Read

            ' The tooltip reads "leader name-employee name". If the employee has no row, only the
            ' leader's name shows; if the leader has none, the text starts with the dash.
            nombre_completo = nombre_completo & "-" & resultado("nombre_completo")
        End While
        resultado.Close()
        cone.cerrarConexion()
        ToolTip1.SetToolTip(ListBox2, nombre_completo)
    End Sub

    Private Sub ListBox2_DoubleClick(sender As Object, e As EventArgs) Handles ListBox2.DoubleClick
        ' Only the employee part of the entry is used, and it is selected in ComboBox16, which
        ' triggers the same reload as the other double-clicks.
        Dim dato_empleado As Integer = Split(ListBox2.SelectedItem, "-")(1)

        ComboBox16.SelectedValue = dato_empleado
    End Sub


End Class
