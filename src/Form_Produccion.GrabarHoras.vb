' Records a day's production hours for one employee, or for each employee row in a grid, against a
' work order (OT). Button2_Click reads and checks the form, then calls introducir_horas_produccion
' for each employee. That method handles normal hours and then extra hours in two matching blocks:
' it splits off unproductive hours, compares the result with the hours already stored for that
' employee and date, asks for confirmation above a daily cap, and inserts the rows. Optionally it
' also writes a reten row. Button1_Click changes an OT's start date, and ultimo_responsable
' inserts or updates an employee's last-responsible record.
Imports MySqlConnector

Partial Public Class Form_Produccion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' OT id taken from ComboBox5 in Button2_Click; actualizar_datos reloads this OT after a save.
    ''' </summary>
    Private n_ot As Integer
    ''' <summary>
    ''' Passed to Getgrabar to derive the grabar value sent with each employee's rows.
    ''' </summary>
    Public id_obra_generica As Integer

    ''' <summary>
    ''' Set on each call of introducir_horas_produccion and read only by the over-limit confirmation
    ''' messages.
    ''' </summary>
    Private NombreEmpleado As String

    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents CheckBox3 As CheckBox
    Friend WithEvents CheckBox4 As CheckBox
    Friend WithEvents CheckBox5 As CheckBox
    Friend WithEvents GroupBox8 As GroupBox
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents NumericUpDown5 As NumericUpDown
    Friend WithEvents NumericUpDown6 As NumericUpDown
    Friend WithEvents NumericUpDown3 As NumericUpDown
    Friend WithEvents NumericUpDown4 As NumericUpDown
    Friend WithEvents NumericUpDown2 As NumericUpDown
    Friend WithEvents NumericUpDown1 As NumericUpDown
    Friend WithEvents ComboBox19 As ComboBox
    Friend WithEvents ComboBox20 As ComboBox

    ''' <summary>
    ''' The hr_ parameters are worker hours and the hcl_ parameters are client hours; _n means
    ''' normal, _e means extra, and _imp means the unproductive share. Normal hours are processed
    ''' before extra hours, and each group is saved, skipped or confirmed independently.
    ''' </summary>
    Public Sub introducir_horas_produccion(ByVal id_empleado As String,
                                           ByVal nocturna As Integer, ByVal festivo As Integer,
                                           ByVal subasunto_parte As Integer,
                                           ByVal fecha As String, ByVal taller As Integer, ByVal administracion As Integer,
                                           ByVal trat_termico As Integer, ByVal observ_admin As String, ByVal id_codigo_improductivo As Integer,
                                           ByVal id_tipo_hora_cliente As Integer, ByVal id_jefeequipo As Integer, ByVal hr_n As Double, ByVal hr_e As Double,
                                           ByVal hcl_n As Double, ByVal hcl_e As Double, ByVal hr_n_imp As Double, ByVal hr_e_imp As Double,
                                           ByVal existe_inc As Integer, ByVal incidencia As String, ByVal not_parte As Integer,
                                           ByVal asunto_parte As Integer, ByVal grabar As String, ByVal id_tnp As Integer)

        Dim c As New Conexion
        Dim c2 As New Conexion
        Dim id_produccion As Integer
        Dim id_tipo_subunidad As String = -1
        Dim tipo_hora As Integer

        ' Rejects a missing subasunto before any query or insert runs.
        If subasunto_parte = -1 Then
            MsgBox("No ha seleccionado ningún subasunto. Por favor seleccione subasunto")
            Exit Sub
        End If

        ' Administration remarks are kept only when administracion is 1. Otherwise the text "Null"
        ' is what reaches insertar_produccion.
        If administracion = 1 Then
            observ_admin = observ_admin
        Else
            observ_admin = "Null"
        End If

        ' Unproductive hours are included in the entered totals, so they are subtracted here and
        ' saved as their own row. Example: hr_n 8 with hr_n_imp 2 leaves 6 productive hours, plus
        ' a separate 2-hour unproductive row.
        hr_n = IIf(hr_n_imp = 0, hr_n, hr_n - hr_n_imp)
        hr_e = IIf(hr_e_imp = 0, hr_e, hr_e - hr_e_imp)
        ' Client hours are reduced by the worker's unproductive hours. Example: hcl_n 8 with
        ' hr_n_imp 2 becomes 6.
        hcl_n = IIf(hr_n_imp = 0, hcl_n, hcl_n - hr_n_imp)
        hcl_e = IIf(hr_e_imp = 0, hcl_e, hcl_e - hr_e_imp)

        ' Daily caps are 8 normal and 4 extra on a working day. On a holiday (festivo) they are 0
        ' normal and 12 extra.
        Dim hcn_max As Double = IIf(festivo = 0, 8, 0)
        Dim hce_max As Double = IIf(festivo = 0, 4, 12)
        Dim hrn_max As Double = IIf(festivo = 0, 8, 0)
        Dim hre_max As Double = IIf(festivo = 0, 4, 12)
        ' Snapshots of the hours after subtraction, used as the hour values in the reten inserts.
        Dim hr_n_acumuladas As Double = hr_n
        Dim hr_e_acumuladas As Double = hr_e
        Dim hcl_n_acumuladas As Double = hcl_n
        Dim hcl_e_acumuladas As Double = hcl_e


        Dim cuenta_empleados As Integer = 1
        Dim num_lin_tar As Integer = 0

        hora_firma_permisos(not_parte, fecha)
        Dim c4 As New Consultas_Form_Produccion(asunto, _auth_id, id_cliente)

        TodosHorasEmpleadosDia = c4.GetTotal_Horas_Empleados(id_empleado, fecha)
        NombreEmpleado = c4.GetNombreEmpleado(id_empleado)

        Dim hrn_emp As Double = 0
        Dim hre_emp As Double = 0
        Dim hcln_emp As Double = 0
        Dim hcle_emp As Double = 0
        ' Null columns count as 0. Each row overwrites the four variables, so they end up holding
        ' the last returned row's values.
        For Each row In TodosHorasEmpleadosDia.Rows
            hrn_emp = IIf(IsDBNull(row("hr_N")), 0, row("hr_N"))
            hcln_emp = IIf(IsDBNull(row("hcl_N")), 0, row("hcl_N"))
            hre_emp = IIf(IsDBNull(row("hr_E")), 0, row("hr_E"))
            hcle_emp = IIf(IsDBNull(row("hcl_E")), 0, row("hcl_E"))
        Next

        ' Stored hours plus new productive hours are compared with the caps. Example: 6 stored
        ' plus 3 new normal hours gives 9, which exceeds 8 and triggers the prompt.
        Dim hrn_tot As Double = hrn_emp + hr_n
        Dim hre_tot As Double = hre_emp + hr_e
        Dim hcln_tot As Double = hcln_emp + hcl_n
        Dim hcle_tot As Double = hcle_emp + hcl_e


        'NORMALES
        Dim grabar_cybenor As Integer = 1
        ' When no normal hours of any kind were entered, the whole normal block is skipped without
        ' a prompt.
        If hr_n = 0 And hcl_n = 0 And hr_n_imp = 0 Then
            grabar_cybenor = 0
        Else
            ' If either the worker total or the client total exceeds the cap, the user is asked to
            ' confirm. Any answer other than Yes skips the normal block. On a holiday, any normal
            ' hours exceed the cap of 0.
            If hrn_tot > hcn_max Or hcln_tot > hrn_max Then
                If MsgBox(NombreEmpleado & " tiene " & hrn_emp & "/" & hre_emp & " horas  normales en base de datos, si introduce " & hr_n & " horas mas, supera las horas maximas establecidas para la fecha indicada", vbYesNo, "Horas Solvirel") <> vbYes Then
                    grabar_cybenor = 0
                End If
            End If
        End If

        If grabar_cybenor = 1 Then

            ' Passing 1 selects the normal hour type; the extras block passes 2.
            tipo_hora = definir_tipohora(1, nocturna, festivo, existe_inc, incidencia)
            ' The line number depends on the OT and the hour type. The normal block passes 0 as
            ' the third argument.
            num_lin_tar = c4.GetNum_linea_tarragona(not_parte, tipo_hora, 0)
            '##############################
            '  INSERCION PRODUCCION
            '##############################

            If hr_n_imp > 0 Then
                ' The unproductive row uses hr_n_imp for both worker and client hours and carries
                ' the chosen unproductive code.
                id_produccion = insertar_produccion(not_parte, asunto_parte, fecha, id_tipo_subunidad, subasunto_parte, id_empleado, tipo_hora, hr_n_imp, hr_n_imp, id_codigo_improductivo, taller, nocturna, administracion, trat_termico, festivo, id_jefeequipo, id_tipo_hora_cliente, grabar, observ_admin, id_tnp, num_lin_tar)
            End If

            If hr_n > 0 Or hcl_n > 0 Then
                ' The productive row uses -1 as its unproductive code. id_produccion keeps the id
                ' of the last row inserted, and the reten insert references it.
                id_produccion = insertar_produccion(not_parte, asunto_parte, fecha, id_tipo_subunidad, subasunto_parte, id_empleado, tipo_hora, hr_n, hcl_n, -1, taller, nocturna, administracion, trat_termico, festivo, id_jefeequipo, id_tipo_hora_cliente, grabar, observ_admin, id_tnp, num_lin_tar)
            End If

            ' Only when guardar_Cybenor is 1, this sends the full entered total, unproductive plus
            ' productive, as one amount.
            If guardar_Cybenor = 1 And (hr_n_imp > 0 Or hr_n > 0) Then
                insertarBBDD(id_empleado, subasunto_parte, fecha, tipo_hora, hr_n_imp + hr_n)
            End If

            ' Runs only while CheckBox7 (reten) is checked and normal hours remain after
            ' subtraction.
            If CheckBox7.Checked = True And (hr_n_acumuladas > 0 Or hcl_n_acumuladas > 0) Then
                Dim tipohoraRet As Integer
                tipohoraRet = tipo_hora
                cuenta_empleados = 1

                If c2.isOpen = Nothing Then
                    c2.abrirConexion()
                End If
                Dim consulta As String

                ' Commas are replaced with dots so decimal hours are valid SQL numbers under a
                ' comma-decimal culture. fecha arrives as year-month-day.
                consulta = "INSERT INTO gstpr_prod_reten (id_not, fecha_reten, cuenta_empleados, hr, " & vbCrLf &
                                            "hcl, id_tipohora, id_produccion) VALUES (" & not_parte & ", '" & fecha & "', " & cuenta_empleados & ", " & hr_n_acumuladas.ToString.Replace(",", ".") &
                                             ", " & vbCrLf & hcl_n_acumuladas.ToString.Replace(",", ".") & ", " & tipohoraRet & ", " & id_produccion & ")"
                c2.manipuladorDatos(consulta)
                ' The connection is closed after each insert; the extras block reopens it through
                ' the isOpen check.
                c2.cerrarConexion()
            End If

        End If

        'EXTRAS
        grabar_cybenor = 1
        ' Extras follow the same rules as normal hours, with their own confirmation.
        If hr_e = 0 And hcl_e = 0 And hr_e_imp = 0 Then
            grabar_cybenor = 0
        Else
            ' The caps here are 4 on a working day and 12 on a holiday. Example: 3 stored extras
            ' plus 2 new gives 5, which exceeds 4 and triggers the prompt.
            If hre_tot > hce_max Or hcle_tot > hre_max Then
                If MsgBox(NombreEmpleado & " tiene " & hrn_emp & "/" & hre_emp & " horas  extras en base de datos, si introduce " & hr_e & " horas mas, supera las horas maximas establecidas para la fecha indicada", vbYesNo, "Horas Solvirel") <> vbYes Then
                    grabar_cybenor = 0
                End If
            End If
        End If

        If grabar_cybenor = 1 Then
            tipo_hora = definir_tipohora(2, nocturna, festivo, existe_inc, incidencia)
            ' For extras, the third argument is client extra hours plus unproductive extra hours.
            num_lin_tar = c4.GetNum_linea_tarragona(not_parte, tipo_hora, hcl_e + hr_e_imp)

            If hr_e_imp > 0 Then
                id_produccion = insertar_produccion(not_parte, asunto_parte, fecha, id_tipo_subunidad, subasunto_parte, id_empleado, tipo_hora, hr_e_imp, hr_e_imp, id_codigo_improductivo, taller, nocturna, administracion, trat_termico, festivo, id_jefeequipo, id_tipo_hora_cliente, grabar, observ_admin, id_tnp, num_lin_tar)
            End If


            If hr_e > 0 Or hcl_e > 0 Then
                id_produccion = insertar_produccion(not_parte, asunto_parte, fecha, id_tipo_subunidad, subasunto_parte, id_empleado, tipo_hora, hr_e, hcl_e, -1, taller, nocturna, administracion, trat_termico, festivo, id_jefeequipo, id_tipo_hora_cliente, grabar, observ_admin, id_tnp, num_lin_tar)
            End If

            If guardar_Cybenor = 1 And (hr_e_imp > 0 Or hr_e > 0) Then
                insertarBBDD(id_empleado, subasunto_parte, fecha, tipo_hora, hr_e_imp + hr_e)
            End If

            ' When this runs, the extras insert above has just executed, so id_produccion points
            ' at that row.
            If CheckBox7.Checked = True And (hr_e_acumuladas > 0 Or hcl_e_acumuladas > 0) Then
                Dim tipohoraRet As Integer
                tipohoraRet = tipo_hora

                cuenta_empleados = 1

                If c2.isOpen = Nothing Then
                    c2.abrirConexion()
                End If
                Dim consulta As String

                consulta = "INSERT INTO gstpr_prod_reten (id_not, fecha_reten, cuenta_empleados, hr, " & vbCrLf &
                                            "hcl, id_tipohora, id_produccion) VALUES (" & not_parte & ", '" & fecha & "', " & cuenta_empleados & ", " & hr_e_acumuladas.ToString.Replace(",", ".") &
                                             ", " & vbCrLf & hcl_e_acumuladas.ToString.Replace(",", ".") & ", " & tipohoraRet & ", " & id_produccion & ")"
                c2.manipuladorDatos(consulta)
                c2.cerrarConexion()
            End If

        End If

        ' Refreshes the list of employees for this team leader, OT and date after the inserts.
        TodosEmpleadosJefeEquipoDia = c4.GetEmpleados_JefeEquipo_dia_not(not_parte, id_jefeequipo, fecha)

        ' Asks whether to keep adding to the reten after each employee. In the grid loop, this
        ' prompt appears once per processed row.
        If CheckBox7.Checked = True Then
            If MsgBox("Va a seguir añadiendo datos al RETEN", vbYesNo, "RETEN") = MsgBoxResult.Yes Then
                CheckBox7.Checked = True
                cuenta_empleados = cuenta_empleados + 1
            Else
                CheckBox7.Checked = False
                cuenta_empleados = 1
            End If
        End If

        ' Clears the incidence selection so the next entry starts without one.
        For Each radio As RadioButton In GroupBox8.Controls
            radio.Checked = False
        Next
    End Sub

    ''' <summary>
    ''' Recalculates the day's hours, reloads the saved OT and returns focus to the employee combo
    ''' for the next entry.
    ''' </summary>
    Private Sub actualizar_datos()
        calculo_horas_dia()
        actualizar_not(n_ot)
        ComboBox16.Select()

    End Sub

    ''' <summary>
    ''' Gathers every value once before the loop, so all grid employees share the same date, flags,
    ''' hours and incidence.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim c5 As New Consultas_Form_Produccion(asunto, _auth_id, id_cliente)

        Dim nocturna As Integer = c5.Getcheckbox(CheckBox4)
        Dim festivo As Integer = c5.Getcheckbox(CheckBox1)
        Dim subasunto_parte As Integer = subasunto
        ' Builds a year-month-day date with zero-padded parts; for example, month 5 and day 7
        ' become 05 and 07.
        Dim fecha As String = DateTimePicker1.Value.Year & "-" & Format(DateTimePicker1.Value.Month, "00") & "-" & Format(DateTimePicker1.Value.Day, "00")
        n_ot = ComboBox5.SelectedValue
        Dim taller As Integer = IIf(CheckBox5.Checked = True, 1, 0)
        ' id_tnp is -1 unless CheckBox24 is checked and ComboBox14 has text.
        Dim id_tnp As Integer = IIf(CheckBox24.Checked = True, IIf(ComboBox14.Text = "", -1, ComboBox14.SelectedValue), -1)
        Dim administracion As Integer = IIf(CheckBox3.Checked = True, 1, 0)
        Dim trat_termico As Integer = IIf(CheckBox20.Checked = True, 1, 0)
        Dim observ_admin As String = TextBox81.Text
        ' -1 means no unproductive code was chosen.
        Dim id_codigo_improductivo As Integer = IIf(ComboBox20.Text = "", -1, ComboBox20.SelectedValue)
        ' Starts from the default client hour type and uses ComboBox19's value only when something
        ' is selected.
        Dim id_tipo_hora_cliente As Integer = c5.GetTipo_hora_cliente_por_defecto()
        id_tipo_hora_cliente = IIf(IsNothing(ComboBox19.SelectedValue), id_tipo_hora_cliente, ComboBox19.SelectedValue)

        Dim id_jefeequipo As Integer = ComboBox1.SelectedValue

        ' These Decimal values are widened to the Double parameters of
        ' introducir_horas_produccion.
        Dim hora_normal As Decimal = NumericUpDown1.Value
        Dim hora_extra As Decimal = NumericUpDown4.Value
        Dim hora_cliente_normal As Decimal = NumericUpDown2.Value
        Dim hora_cliente_extra As Decimal = NumericUpDown3.Value
        Dim hora_normal_imp As Decimal = NumericUpDown6.Value
        Dim hora_extra_imp As Decimal = NumericUpDown5.Value

        Dim incidencia As String
        Dim existe_inc As Integer = 0
        Dim grabar As String

        ' The first checked radio button supplies the incidence text and sets existe_inc to 1.
        For Each radio As RadioButton In GroupBox8.Controls.OfType(Of RadioButton)()
            If radio.Checked Then
                incidencia = radio.Text
                existe_inc = 1
                Exit For
            End If
        Next


        ' Selection checks run before any write; a failed check ends the click with nothing saved.
        If IsNothing(ComboBox16.SelectedValue) Then
            MsgBox("nombre empleado incorrecto")
            Exit Sub
        End If
        If IsNothing(ComboBox1.SelectedValue) Then
            MsgBox("No ha seleccionado jefe de equipo")
            Exit Sub
        End If
        If IsNothing(ComboBox5.SelectedValue) Then
            MsgBox("No ha seleccionado numero de OT")
            Exit Sub
        End If
        ' A non-empty TextBox22 (end date) or TextBox76 (certified) only warns; the user may still
        ' continue.
        If TextBox22.Text <> "" Then
            If MsgBox("La OT tiene fecha de fin. ¿Desea continuar?", vbYesNo) = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        If TextBox76.Text <> "" Then
            If MsgBox("La OT está certificada. ¿Desea continuar?", vbYesNo) = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        ' When Panel6 is visible, the employees come from DataGridView9; otherwise the single
        ' employee comes from ComboBox16.
        If Panel6.Visible = True Then

            For Each r In DataGridView9.Rows
                ' Skips the grid's last row and any row with no employee id in column 0.
                If Not DataGridView9.Rows.IndexOf(r) = DataGridView9.Rows.Count - 1 Then
                    If Not IsDBNull(r.cells(0).value) Then

                        ' Getgrabar receives 1 for grid rows and 0 for the single-employee path.
                        grabar = c5.Getgrabar(CheckBox11, 1, r.cells(0).value, id_obra_generica)
                        introducir_horas_produccion(r.cells(0).value, nocturna, festivo, subasunto_parte, fecha, taller, administracion, trat_termico, observ_admin, id_codigo_improductivo, id_tipo_hora_cliente, id_jefeequipo, _
                        hora_normal, hora_extra, hora_cliente_normal, hora_cliente_extra, hora_normal_imp, hora_extra_imp, existe_inc, incidencia, n_ot, asunto, grabar, id_tnp)
                    End If
                End If
            Next
        ElseIf Panel6.Visible = False Then

            grabar = c5.Getgrabar(CheckBox11, 0, ComboBox16.SelectedValue, id_obra_generica)
            introducir_horas_produccion(ComboBox16.SelectedValue, nocturna, festivo, subasunto_parte, fecha, taller, administracion, trat_termico, observ_admin, id_codigo_improductivo, id_tipo_hora_cliente, id_jefeequipo, _
            hora_normal, hora_extra, hora_cliente_normal, hora_cliente_extra, hora_normal_imp, hora_extra_imp, existe_inc, incidencia, n_ot, asunto, grabar, id_tnp)
        End If

        ' Resets observ_improductivos and loto only after every employee has been processed.
        observ_improductivos = Nothing
        loto = 0
        actualizar_datos()

        ' The WScript.Shell popup closes itself after one second.
        CreateObject("WScript.Shell").Popup("El proceso ha finalizado", 1, "Guardar Producción")
    End Sub

    ''' <summary>
    ''' Keeps one record per employee: it inserts when none exists and otherwise updates by id. A
    ''' second connection performs the write while the reader is still open on the first one.
    ''' </summary>
    Private Sub ultimo_responsable(cod_empleado As Integer, cod_ultimo_responsable As Integer, fecha As Date)
        Dim c As New Conexion
        Dim c1 As New Conexion
        Dim dr As MySqlDataReader
        Dim id_ultimo_responsable As Integer

        If c.isOpen = Nothing Then
            c.abrirConexion()

        End If

        Dim consulta1 As String = "SELECT id_ultimo_responsable FROM gstpr_prod_ultimo_responsable" & vbCrLf &
                               "           WHERE cod_empleado = " & cod_empleado

        dr = c.consulta(consulta1)

        If dr.HasRows = False Then

            If c1.isOpen = Nothing Then
                c1.abrirConexion()
            End If
            Dim consulta As String
            ' The date is written with ToShortDateString and parsed as %d/%m/%Y, so this relies on
            ' the current culture showing dates as day/month/year.
            consulta = "INSERT INTO gstpr_prod_ultimo_responsable (cod_empleado, cod_ultimo_responsable, fecha) VALUES (" & cod_empleado & ", " & cod_ultimo_responsable & ", STR_TO_DATE('" & fecha.ToShortDateString & "', '%d/%m/%Y'))"
            c1.manipuladorDatos(consulta)
            c1.cerrarConexion()
        Else
            While dr.Read
                id_ultimo_responsable = dr.Item("id_ultimo_responsable")
            End While

            If c1.isOpen = Nothing Then
                c1.abrirConexion()
            End If

            Dim consulta As String
            consulta = "UPDATE gstpr_prod_ultimo_responsable SET cod_ultimo_responsable= " & cod_ultimo_responsable & " WHERE id_ultimo_responsable= " & id_ultimo_responsable
            c1.manipuladorDatos(consulta)
            c1.cerrarConexion()
        End If
        ' The reader and its connection are closed only after the insert or update has finished on
        ' the other connection.
        dr.Close()
        c.cerrarConexion()


    End Sub


    ''' <summary>
    ''' Sets the start date of the selected OT, ignoring OTs with a fecha_eliminacion, then reloads
    ''' it.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim c As New Conexion

        If ComboBox5.Text = "" Then
            MsgBox("No se ha indicado OT para modificar fecha de Inicio")
            Exit Sub
        End If

        ' Uses the same day/month/year assumption for ToShortDateString as ultimo_responsable.
        Dim fecha As String = " STR_TO_DATE('" & DateTimePicker1.Value.ToShortDateString & "', '%d/%m/%Y')"

        If c.isOpen = Nothing Then
            c.abrirConexion()
        End If

        Dim consulta As String
        consulta = "UPDATE gstpr_prod_not SET fecha = " & fecha & " WHERE fecha_eliminacion IS NULL AND id_not = " & ComboBox5.SelectedValue

        c.manipuladorDatos(consulta)
        c.cerrarConexion()
        MsgBox("Fecha de Inicio modificada")
        actualizar_not(ComboBox5.SelectedValue)

    End Sub
End Class
