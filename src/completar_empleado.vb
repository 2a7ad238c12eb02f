' Lets a user queue hour entries for one employee on one date and write them into the production
' table. On load, the form copies caller-set fields into text boxes and fills its combo boxes from
' lookup tables. From then on, each change of subject in ComboBox17 reloads the work-order and
' sub-subject combos. Button20 adds a grid row from the current inputs, and the two hour text
' boxes also rewrite the selected grid rows as they change. Button26 checks each queued row
' against daily limits taken from the calendar and from hours already stored, inserts the rows
' that fit, and closes the form; closing resets the caller fields and empties the grid.
Imports MySqlConnector

Public Class completar_empleado
    ''' <summary>
    ''' Connection shared by every loader and by Button26. Each user opens it only when it is
    ''' closed, and the loaders close it when they finish, so it stays closed between events.
    ''' </summary>
    Dim cnx As New Conexion
    ''' <summary>
    ''' Reader reused for every lookup in Button26. Each use is closed before the next query runs on
    ''' the same connection, because only one open reader per connection is allowed.
    ''' </summary>
    Dim lect As MySqlDataReader
    Public _auth_id As String
    Public _permisos As ArrayList
    ''' <summary>
    ''' Each table backs one combo box and is cleared before each refill, so reloading replaces its
    ''' rows instead of appending to them.
    ''' </summary>
    Dim tabla1 As New DataTable
    Dim tabla2 As New DataTable
    Dim tabla3 As New DataTable
    Dim tabla13 As New DataTable
    Dim tabla14 As New DataTable

    ''' <summary>
    ''' The caller sets these before showing the form. Load copies them into text boxes, and the
    ''' rest of the code reads the text boxes and the date picker rather than these fields.
    ''' </summary>
    Public cliente As Integer
    Public jefe_equipo As String
    Public id_jefe_equipo As Integer
    Public empleado As String
    Public cod_empleado As Integer
    Public fecha As Date

    Private Sub Filtro_de_parte_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TextBox6.Text = empleado
        TextBox1.Text = cod_empleado
        TextBox5.Text = jefe_equipo
        TextBox11.Text = id_jefe_equipo
        TextBox2.Text = cliente
        DateTimePicker1.Value = fecha

        ' Detached while the subject list is bound, because setting DataSource can raise
        ' SelectedIndexChanged. That would run the work-order and sub-subject queries before the
        ' user has picked a subject.
        RemoveHandler ComboBox17.SelectedIndexChanged, AddressOf ComboBox17_SelectedIndexChanged

        cargar_asuntos(ComboBox17)
        ' Both client-filtered lookups read TextBox2, so they must run after it has been filled
        ' from cliente above.
        cargar_tipo_hora_zalreto(ComboBox19)
        cargar_tipo_improductivos(ComboBox20)
        ' Reattached only after all loading, so from here on each subject choice by the user
        ' reloads ComboBox5 and ComboBox9.
        AddHandler ComboBox17.SelectedIndexChanged, AddressOf ComboBox17_SelectedIndexChanged

    End Sub
    ''' <summary>
    ''' Binds every subject to the given combo. ResetText then clears the shown text, so no subject
    ''' appears chosen until the user picks one.
    ''' </summary>
    Private Sub cargar_asuntos(ByVal sender As ComboBox)
        If Not cnx.isOpen Then
            cnx.abrirConexion()
        End If
        Dim sql As String = "SELECT id_asunto, asunto FROM asuntos"
        Dim AdaptadorDatos As New MySqlDataAdapter(sql, cnx.conexion)
        tabla1.Clear()
        AdaptadorDatos.Fill(tabla1)
        sender.DataSource = tabla1
        sender.DisplayMember = "asunto"
        sender.ValueMember = "id_asunto"
        sender.ResetText()
        ' Closing after the fill is possible because the bound DataTable keeps its rows after the
        ' connection closes.
        cnx.cerrarConexion()
    End Sub
    ''' <summary>
    ''' Loads only the sub-subjects linked to the subject picked in ComboBox17 into the given combo.
    ''' The filter uses that combo's SelectedValue.
    ''' </summary>
    Private Sub cargar_subasuntos(ByVal sender As ComboBox)
        If IsNothing(ComboBox17.Text) Then
            Exit Sub
        End If
        If Not cnx.isOpen Then
            cnx.abrirConexion()
        End If
        Dim sql As String = "SELECT sba.id_subasunto, sba.nombre_subasunto FROM subasuntos AS sba" & " LEFT JOIN asuntos AS ast ON ast.id_asunto=sba.id_asunto" &
            " WHERE ast.id_asunto= @id_asunto"
        Dim AdaptadorDatos As New MySqlDataAdapter(sql, cnx.conexion)
        ' The parameter carries the selected id rather than the shown text, so ComboBox17's
        ' ValueMember must stay id_asunto for this filter to match.
        AdaptadorDatos.SelectCommand.Parameters.AddWithValue("@id_asunto", ComboBox17.SelectedValue)
        tabla2.Clear()
        AdaptadorDatos.Fill(tabla2)
        sender.DataSource = tabla2
        sender.DisplayMember = "nombre_subasunto"
        sender.ValueMember = "id_subasunto"
        sender.ResetText()
        cnx.cerrarConexion()
    End Sub
    ''' <summary>
    ''' Loads the work orders of the selected subject. Button26 later writes ComboBox5's value as
    ''' id_not, or 0 when nothing is selected.
    ''' </summary>
    Private Sub cargar_not(ByVal sender As ComboBox)
        If Not cnx.isOpen Then
            cnx.abrirConexion()
        End If
        Dim sql As String = "SELECT nt.id_not, nt.n_ot FROM gstpr_prod_not AS nt WHERE nt.id_asunto= @id_asunto"
        Dim AdaptadorDatos As New MySqlDataAdapter(sql, cnx.conexion)
        AdaptadorDatos.SelectCommand.Parameters.AddWithValue("@id_asunto", ComboBox17.SelectedValue)
        tabla3.Clear()
        AdaptadorDatos.Fill(tabla3)
        sender.DataSource = tabla3
        sender.DisplayMember = "n_ot"
        sender.ValueMember = "id_not"
        sender.ResetText()
        cnx.cerrarConexion()
    End Sub
    ''' <summary>
    ''' Loads the client's hour types into ComboBox19, with the client id taken from TextBox2.
    ''' Button26 only uses this combo when the client is 68.
    ''' </summary>
    Private Sub cargar_tipo_hora_zalreto(ByVal sender As ComboBox)
        If Not cnx.isOpen Then
            cnx.abrirConexion()
        End If
        Dim sql As String = "SELECT id_tipo_hora_cliente, tipo_hora_cliente FROM gstpr_prod_tipo_hora_cliente WHERE id_cliente= @id_cliente"
        Dim AdaptadorDatos As New MySqlDataAdapter(sql, cnx.conexion)
        AdaptadorDatos.SelectCommand.Parameters.AddWithValue("@id_cliente", TextBox2.Text)
        tabla13.Clear()
        AdaptadorDatos.Fill(tabla13)
        sender.DataSource = tabla13
        sender.DisplayMember = "tipo_hora_cliente"
        sender.ValueMember = "id_tipo_hora_cliente"
        sender.ResetText()
        cnx.cerrarConexion()
    End Sub
    ''' <summary>
    ''' Loads the client's codes into ComboBox20. Button20 copies the chosen id into grid column 15,
    ''' and Button26 writes it as id_codigo_improductivo in the cases that keep a code.
    ''' </summary>
    Private Sub cargar_tipo_improductivos(ByVal sender As ComboBox)
        If Not cnx.isOpen Then
            cnx.abrirConexion()
        End If
        Dim sql As String = "SELECT id_cod_improductivo, definicion FROM gstpr_prod_codigo_improductivo WHERE id_cliente= @id_cliente"
        Dim AdaptadorDatos As New MySqlDataAdapter(sql, cnx.conexion)
        AdaptadorDatos.SelectCommand.Parameters.AddWithValue("@id_cliente", TextBox2.Text)
        tabla14.Clear()
        AdaptadorDatos.Fill(tabla14)
        sender.DataSource = tabla14
        sender.DisplayMember = "definicion"
        sender.ValueMember = "id_cod_improductivo"
        sender.ResetText()
        cnx.cerrarConexion()
    End Sub

    ''' <summary>
    ''' Typing here overwrites column 2 of every selected grid row, with dots turned into commas.
    ''' Button26 parses these cells with Convert.ToDecimal under the current culture, which reads a
    ''' comma as the decimal mark only in comma-decimal cultures.
    ''' </summary>
    Private Sub TextBox10_TextChanged(sender As Object, e As EventArgs) Handles TextBox10.TextChanged
        For Each x In DataGridView5.SelectedRows
            DataGridView5.Rows(x.Index).Cells(2).Value = TextBox10.Text.Replace(".", ",")
        Next
        ' TextBox9 receives the unconverted text. Button20 converts it when the row is added, so
        ' the client hours start equal to the normal hours unless TextBox9 is edited afterwards.
        TextBox9.Text = TextBox10.Text
    End Sub

    ''' <summary>
    ''' Same as TextBox10, but for column 5, the hours of the second hour type, and it mirrors into
    ''' TextBox4.
    ''' </summary>
    Private Sub TextBox7_TextChanged(sender As Object, e As EventArgs) Handles TextBox7.TextChanged
        For Each x In DataGridView5.SelectedRows
            DataGridView5.Rows(x.Index).Cells(5).Value = TextBox7.Text.Replace(".", ",")
        Next
        TextBox4.Text = TextBox7.Text
    End Sub

    ''' <summary>
    ''' Queues one grid row from the current inputs. Nothing reaches the database until Button26
    ''' runs.
    ''' </summary>
    Private Sub Button20_Click(sender As Object, e As EventArgs) Handles Button20.Click
        If String.IsNullOrEmpty(ComboBox17.Text) Or
            String.IsNullOrEmpty(ComboBox9.Text) Or
            String.IsNullOrEmpty(ComboBox5.Text) Or
            String.IsNullOrEmpty(ComboBox20.Text) Or
            IsNothing(ComboBox19.Text) Then
            MsgBox("Faltan datos por introducir", MsgBoxStyle.OkCancel)
            Exit Sub
        End If
        ' Button26 reads this column layout back: 0 is the sub-subject text and 1 the employee
        ' text. Columns 2–4 hold the first hour type: hr, hcl and a split amount from TextBox8.
        ' Columns 5–7 hold the second hour type in the same way, with the split amount from
        ' TextBox3. Column 8 is the code text, 9 is blank and 10–12 are flags. Then come 13 the
        ' sub-subject id, 14 the employee code, 15 the code id and 16 the subject id.
        DataGridView5.Rows.Add(ComboBox9.Text, TextBox6.Text, TextBox10.Text.Replace(".", ","), TextBox9.Text.Replace(".", ","), TextBox8.Text.Replace(".", ","), TextBox7.Text.Replace(".", ","), TextBox4.Text.Replace(".", ","), TextBox3.Text.Replace(".", ","), ComboBox20.Text, "", False, False, False, ComboBox9.SelectedValue, TextBox1.Text, ComboBox20.SelectedValue, ComboBox17.SelectedValue)
        ' With no blank new-row placeholder, Button26's loop over Rows sees only queued rows.
        ' Otherwise the placeholder would be read as a row of empty cells.
        DataGridView5.AllowUserToAddRows = False

    End Sub


    ''' <summary>
    ''' Saves every queued row and then closes the form. Each hour type of each row is judged on its
    ''' own: a part that breaks a daily limit only shows two messages and is not inserted, while the
    ''' other parts are still saved.
    ''' </summary>
    Private Sub Button26_Click(sender As Object, e As EventArgs) Handles Button26.Click

        If Not cnx.isOpen Then
            cnx.abrirConexion()
        End If
        Dim cnxAux As New Conexion
        Dim myFecha As Date = DateTimePicker1.Value
        ' With no selection, IIf yields Nothing, which an Integer stores as 0, so the insert
        ' writes 0 for id_permiso. ComboBox5 works the same way for id_not.
        Dim permiso As Integer = IIf(IsNothing(ComboBox4.SelectedValue), Nothing, ComboBox4.SelectedValue)
        Dim ot As Integer = IIf(IsNothing(ComboBox5.SelectedValue), Nothing, ComboBox5.SelectedValue)
        ' The team-leader id comes from TextBox11, which Load fills from id_jefe_equipo. Every
        ' insert writes it as id_jefeequipo.
        Dim jefe_equipo As Integer = TextBox11.Text
        Dim asunto As String
        Dim n_subasunto As String
        Dim id_subasunto As Integer
        Dim id_empleado As Integer
        Dim id_hutsh As Integer
        Dim taller As Integer
        Dim nocturno As Integer
        Dim administracion As Integer

        Dim id_tipo_hora_cliente_10 As Integer
        ' Client-dependent hour type sent with every insert. Clients 87 and 103 get Nothing, which
        ' is stored as 0. Client 68 gets ComboBox19's value, or 1 when nothing is selected. Any
        ' other client keeps the default 0.
        If TextBox2.Text = 87 Then
            id_tipo_hora_cliente_10 = Nothing
        ElseIf TextBox2.Text = 103 Then
            id_tipo_hora_cliente_10 = Nothing
        ElseIf TextBox2.Text = 68 Then
            id_tipo_hora_cliente_10 = IIf(IsNothing(ComboBox19.SelectedValue), 1, ComboBox19.SelectedValue)
        End If


        ' The calendar and the stored totals are queried again for each row. So a second row for
        ' the same employee and date is checked against the hours the first row has just inserted.
        For Each fila As Object In DataGridView5.Rows

            n_subasunto = DataGridView5.Rows(fila.index).Cells(1).Value
            id_empleado = DataGridView5.Rows(fila.index).Cells(14).Value
            asunto = DataGridView5.Rows(fila.index).Cells(0).Value
            ' A flag becomes 1 only when its cell compares equal to "True". The False that
            ' Button20 stores gives 0.
            taller = IIf(DataGridView5.Rows(fila.index).Cells(10).Value = "True", 1, 0)
            nocturno = IIf(DataGridView5.Rows(fila.index).Cells(11).Value = "True", 1, 0)
            administracion = IIf(DataGridView5.Rows(fila.index).Cells(12).Value = "True", 1, 0)
            id_subasunto = DataGridView5.Rows(fila.index).Cells(13).Value
            ' Column 16 holds the subject id. It is used both for the calendar lookup and as
            ' id_asunto in every insert.
            id_hutsh = DataGridView5.Rows(fila.index).Cells(16).Value

            If Not cnx.isOpen Then
                cnx.abrirConexion()
            End If
            Dim año As String = DateTimePicker1.Value.Year
            Dim mes As String = Format((DateTimePicker1.Value.Month), "00")
            Dim dia As String = Format((DateTimePicker1.Value.Day), "00")
            ' Builds the date as year-month-day for the two lookups below, so month 3 and day 5
            ' become 03 and 05. The inserts take the date by another route.
            Dim fecha As String = año & "-" & mes & "-" & dia
            Dim festivos As String = "SELECT festivo FROM gstpr_prod_calendario WHERE fecha= '" & fecha & "' AND id_asunto= " & id_hutsh
            lect = cnx.consulta(festivos)
            ' e_festivo starts at 0 for every grid row. When the calendar has no row, it stays 0,
            ' which counts as a working day.
            Dim e_festivo As Integer = 0
            ' If the calendar holds several rows for this date and subject, the last one read
            ' decides.
            While lect.Read
                e_festivo = lect.Item("festivo")
            End While
            lect.Close()

            ' Daily limits: on a working day (festivo 0) the first hour type may reach 8 and the
            ' second 4. For any non-zero festivo, the first may reach 0 and the second 12. In each
            ' case the e_ and i_ value of a pair are equal.
            Dim e_max_hr_added As Double = IIf(e_festivo = 0, 8, 0)
            Dim e_max_hcl_added As Double = IIf(e_festivo = 0, 4, 12)
            Dim i_max_hr_added As Double = IIf(e_festivo = 0, 8, 0)
            Dim i_max_hcl_added As Double = IIf(e_festivo = 0, 4, 12)

            'Obtener hoas añadidas en la base de datos por fecha
            If Not cnx.isOpen Then
                cnx.abrirConexion()
            End If
            ' SUM with no matching rows still returns one row holding NULL, and the IsDBNull
            ' checks turn that into 0. So these totals are always set for the current grid row.
            Dim addedSql As String = "SELECT SUM(hr) AS hr, SUM(hcl) AS hcl" &
                    " FROM gstpr_prod_produccion" &
                    " WHERE fecha= '" & fecha & "' AND id_empleado= " & id_empleado & " AND id_tipohora= 1"
            lect = cnx.consulta(addedSql)
            Dim added_hr_mayor As Double
            Dim added_hcl_mayor As Double
            While lect.Read
                added_hr_mayor = IIf(IsDBNull(lect.Item("hr")), 0, lect.Item("hr"))
                added_hcl_mayor = IIf(IsDBNull(lect.Item("hcl")), 0, lect.Item("hcl"))
            End While
            lect.Close()

            ' Same totals for id_tipohora 2. Only the second block's limit checks use them.
            Dim addedSqlExtra As String = "SELECT SUM(hr) AS hr1, SUM(hcl) AS hcl1" &
                    " FROM gstpr_prod_produccion" &
                    " WHERE fecha= '" & fecha & "' AND id_empleado= " & id_empleado & " AND id_tipohora= 2"
            lect = cnx.consulta(addedSqlExtra)
            Dim added_hcl_extra As Double
            Dim added_hr_extra As Double
            While lect.Read
                added_hr_extra = IIf(IsDBNull(lect.Item("hr1")), 0, lect.Item("hr1"))
                added_hcl_extra = IIf(IsDBNull(lect.Item("hcl1")), 0, lect.Item("hcl1"))
            End While
            lect.Close()


            '/MENSAJERO---------------------------------------------------------------------------------
            Dim col_hR_cl_extra As Integer = 2

            ' First hour type, columns 2–4. If both hours are empty, nothing is saved. If column 4
            ' is empty, one row is saved with no code. If column 4 equals column 2, one row is
            ' saved with the column 15 code. If column 4 is smaller, the hours are split into two
            ' rows. If column 4 is larger, nothing is saved.
            If DataGridView5.Rows(fila.index).Cells(col_hR_cl_extra).Value = "" And DataGridView5.Rows(fila.index).Cells(col_hR_cl_extra + 1).Value = "" Then
            ElseIf Not DataGridView5.Rows(fila.index).Cells(col_hR_cl_extra + 2).Value = "" Then
                ' This compares the two cells as they are stored, so equal text counts as equal.
                If DataGridView5.Rows(fila.index).Cells(col_hR_cl_extra + 2).Value = DataGridView5.Rows(fila.index).Cells(col_hR_cl_extra).Value Then

                    Dim id_improductivo_aux As Integer = DataGridView5.Rows(fila.index).Cells(15).Value
                    Dim tipo_hora_3 As Integer = 1
                    Dim add_hR_Extra As Double = Convert.ToDecimal(DataGridView5.Rows(fila.index).Cells(col_hR_cl_extra).Value)
                    Dim add_hCL_Extra As Double = Convert.ToDecimal(DataGridView5.Rows(fila.index).Cells(col_hR_cl_extra + 1).Value)

                    'comprobar si se supera el maximo diario
                    If added_hr_mayor + add_hR_Extra > e_max_hr_added Or added_hcl_mayor + add_hCL_Extra > i_max_hr_added Then

                        ' Example on a working day: 6 hr already stored plus 3 new gives 9, which
                        ' is above 8, so both messages show and nothing is inserted for this hour
                        ' type. The hcl sum is checked against i_max_hr_added, which is also 8
                        ' then. The OkCancel answer is not read.
                        MsgBox(n_subasunto & " tiene " & added_hr_mayor & " horas  normales en base de datos, si introduce " & add_hR_Extra & " horas mas, supera las horas maximas establecidas para la fecha indicada", MsgBoxStyle.OkCancel, "Horas Solvirel")
                        MsgBox(n_subasunto & " tiene " & added_hcl_mayor & " horas  normales en base de datos, si introduce " & add_hCL_Extra & " horas mas, supera las horas maximas establecidas para la fecha indicada", MsgBoxStyle.OkCancel, "Horas Cliente")

                    Else
                        If Not cnx.isOpen Then
                            cnx.abrirConexion()
                        End If
                        ' Decimals reach SQL with a dot because the comma from ToString is
                        ' swapped, so 7,5 becomes 7.5. STR_TO_DATE reads the date as
                        ' day/month/year, which matches only when the current culture's short date
                        ' uses that order. An id_improductivo_aux of -1 is written as SQL Null.
                        Dim Sql As String = "INSERT INTO gstpr_prod_produccion (fecha, id_permiso, id_not, id_asunto, id_subasunto, id_empleado, id_tipohora, hr, hcl, id_codigo_improductivo, taller, nocturno, administracion, id_jefeequipo, id_tipo_hora_cliente)" &
                            " VALUES (STR_TO_DATE('" & myFecha.ToShortDateString & "', '%d/%m/%Y'), " & permiso & ", " & ot & ", " & id_hutsh & ", " & id_subasunto & ", " & id_empleado & ", " & tipo_hora_3 & ", " & add_hR_Extra.ToString.Replace(",", ".") & ", " & add_hCL_Extra.ToString.Replace(",", ".") & ", " & IIf(id_improductivo_aux = -1, "Null", id_improductivo_aux) & ", " & taller & ", " & nocturno & ", " & administracion & ", " & jefe_equipo & ", " & id_tipo_hora_cliente_10 & ")"
                        cnx.manipuladorDatos(Sql)
                    End If
                ElseIf Convert.ToDecimal(DataGridView5.Rows(fila.index).Cells(col_hR_cl_extra + 2).Value) < Convert.ToDecimal(DataGridView5.Rows(fila.index).Cells(col_hR_cl_extra).Value) Then
                    Dim id_improductivo_aux As Integer = DataGridView5.Rows(fila.index).Cells(15).Value
                    Dim tipo_hora_3 As Integer = 1
                    ' The first row takes the column 4 amount for both hr and hcl, together with
                    ' the column 15 code.
                    Dim add_hR_Extra As Double = DataGridView5.Rows(fila.index).Cells(col_hR_cl_extra + 2).Value
                    Dim add_hCL_Extra As Double = DataGridView5.Rows(fila.index).Cells(col_hR_cl_extra + 2).Value

                    'comprobar si se supera el maximo diario
                    If added_hr_mayor + Convert.ToDecimal(DataGridView5.Rows(fila.index).Cells(col_hR_cl_extra).Value) > e_max_hr_added Or added_hcl_mayor + Convert.ToDecimal(DataGridView5.Rows(fila.index).Cells(col_hR_cl_extra + 1).Value) > i_max_hr_added Then

                        MsgBox(n_subasunto & " tiene " & added_hr_mayor & " horas  normales en base de datos, si introduce " & add_hR_Extra & " horas mas, supera las horas maximas establecidas para la fecha indicada", MsgBoxStyle.OkCancel, "Horas Solvirel")
                        MsgBox(n_subasunto & " tiene " & added_hcl_mayor & " horas  normales en base de datos, si introduce " & add_hCL_Extra & " horas mas, supera las horas maximas establecidas para la fecha indicada", MsgBoxStyle.OkCancel, "Horas Cliente")

                    Else
                        If Not cnx.isOpen Then
                            cnx.abrirConexion()
                        End If
                        Dim Sql As String = "INSERT INTO gstpr_prod_produccion (fecha, id_permiso, id_not, id_asunto, id_subasunto, id_empleado, id_tipohora, hr, hcl, id_codigo_improductivo, taller, nocturno, administracion, id_jefeequipo, id_tipo_hora_cliente)" &
                            " VALUES (STR_TO_DATE('" & myFecha.ToShortDateString & "', '%d/%m/%Y'), " & permiso & ", " & ot & ", " & id_hutsh & ", " & id_subasunto & ", " & id_empleado & ", " & tipo_hora_3 & ", " & add_hR_Extra.ToString.Replace(",", ".") & ", " & add_hCL_Extra.ToString.Replace(",", ".") & ", " & IIf(id_improductivo_aux = -1, "Null", id_improductivo_aux) & ", " & taller & ", " & nocturno & ", " & administracion & ", " & jefe_equipo & ", " & id_tipo_hora_cliente_10 & ")"
                        cnx.manipuladorDatos(Sql)

                        Dim id_improductivo_aux2 As Integer = -1
                        Dim tipo_hora_32 As Integer = 1
                        ' The second row holds the remainder with no code. With columns 2, 3 and 4
                        ' at 8, 6 and 3, the rows are 3/3 with the code and 5/3 without it.
                        Dim add_hR_Extra2 As Double = Convert.ToDecimal(DataGridView5.Rows(fila.index).Cells(col_hR_cl_extra).Value) - add_hR_Extra
                        Dim add_hCL_Extra2 As Double = Convert.ToDecimal(DataGridView5.Rows(fila.index).Cells(col_hR_cl_extra + 1).Value) - add_hCL_Extra

                        If Not cnx.isOpen Then
                            cnx.abrirConexion()
                        End If
                        Dim Sq As String = "INSERT INTO gstpr_prod_produccion (fecha, id_permiso, id_not, id_asunto, id_subasunto, id_empleado, id_tipohora, hr, hcl, id_codigo_improductivo, taller, nocturno, administracion, id_jefeequipo, id_tipo_hora_cliente)" &
                            " VALUES (STR_TO_DATE('" & myFecha.ToShortDateString & "', '%d/%m/%Y'), " & permiso & ", " & ot & ", " & id_hutsh & ", " & id_subasunto & ", " & id_empleado & ", " & tipo_hora_32 & ", " & add_hR_Extra2.ToString.Replace(",", ".") & ", " & add_hCL_Extra2.ToString.Replace(",", ".") & ", " & IIf(id_improductivo_aux2 = -1, "Null", id_improductivo_aux2) & ", " & taller & ", " & nocturno & ", " & administracion & ", " & jefe_equipo & ", " & id_tipo_hora_cliente_10 & ")"
                        cnx.manipuladorDatos(Sq)

                    End If
                End If
            Else
                ' Column 4 empty: the whole amount goes into one row with a Null code, even when
                ' ComboBox20 had a choice.
                Dim id_improductivo_aux As Integer = -1
                Dim tipo_hora_3 As Integer = 1
                Dim add_hR_Extra As Double = Convert.ToDecimal(DataGridView5.Rows(fila.index).Cells(col_hR_cl_extra).Value)
                Dim add_hCL_Extra As Double = Convert.ToDecimal(DataGridView5.Rows(fila.index).Cells(col_hR_cl_extra + 1).Value)

                'comprobar si se supera el maximo diario
                If added_hr_mayor + add_hR_Extra > e_max_hr_added Or added_hcl_mayor + add_hCL_Extra > i_max_hr_added Then

                    MsgBox(n_subasunto & " tiene " & added_hr_mayor & " horas  normales en base de datos, si introduce " & add_hR_Extra & " horas mas, supera las horas maximas establecidas para la fecha indicada", MsgBoxStyle.OkCancel, "Horas Solvirel")
                    MsgBox(n_subasunto & " tiene " & added_hcl_mayor & " horas  normales en base de datos, si introduce " & add_hCL_Extra & " horas mas, supera las horas maximas establecidas para la fecha indicada", MsgBoxStyle.OkCancel, "Horas Cliente")

                Else
                    If Not cnx.isOpen Then
                        cnx.abrirConexion()
                    End If
                    Dim Sql As String = "INSERT INTO gstpr_prod_produccion (fecha, id_permiso, id_not, id_asunto, id_subasunto, id_empleado, id_tipohora, hr, hcl, id_codigo_improductivo, taller, nocturno, administracion, id_jefeequipo, id_tipo_hora_cliente)" &
                            " VALUES (STR_TO_DATE('" & myFecha.ToShortDateString & "', '%d/%m/%Y'), " & permiso & ", " & ot & ", " & id_hutsh & ", " & id_subasunto & ", " & id_empleado & ", " & tipo_hora_3 & ", " & add_hR_Extra.ToString.Replace(",", ".") & ", " & add_hCL_Extra.ToString.Replace(",", ".") & ", " & IIf(id_improductivo_aux = -1, "Null", id_improductivo_aux) & ", " & taller & ", " & nocturno & ", " & administracion & ", " & jefe_equipo & ", " & id_tipo_hora_cliente_10 & ")"
                    cnx.manipuladorDatos(Sql)
                End If
            End If
            '/MENSAJERO---------------------------------------------------------------------------------

            If DataGridView5.Rows(fila.index).Cells(col_hR_cl_extra + 3).Value = "" And DataGridView5.Rows(fila.index).Cells(col_hR_cl_extra + 4).Value = "" Then
            ElseIf Not DataGridView5.Rows(fila.index).Cells(col_hR_cl_extra + 5).Value = "" Then
                ' The second hour type follows the same four cases. It uses columns 5–7,
                ' id_tipohora 2 and the second-type totals, with a limit of 4 on a working day and
                ' 12 otherwise.
                If DataGridView5.Rows(fila.index).Cells(col_hR_cl_extra + 5).Value = DataGridView5.Rows(fila.index).Cells(col_hR_cl_extra + 3).Value Then

                    Dim id_improductivo_aux As Integer = DataGridView5.Rows(fila.index).Cells(15).Value
                    Dim tipo_hora_3 As Integer = 2
                    Dim add_hR_improd As Double = Convert.ToDecimal(DataGridView5.Rows(fila.index).Cells(col_hR_cl_extra + 3).Value)
                    Dim add_hCL_improd As Double = Convert.ToDecimal(DataGridView5.Rows(fila.index).Cells(col_hR_cl_extra + 4).Value)

                    'comprobar si se supera el maximo diario
                    If added_hr_extra + add_hR_improd > e_max_hcl_added Or added_hcl_extra + add_hCL_improd > i_max_hcl_added Then

                        ' Example on a working day: 1 stored plus 4 new gives 5, which is above 4,
                        ' so this block only shows the messages.
                        MsgBox(n_subasunto & " tiene " & added_hr_extra & " horas  normales en base de datos, si introduce " & add_hR_improd & " horas mas, supera las horas maximas establecidas para la fecha indicada", MsgBoxStyle.OkCancel, "Horas Solvirel")
                        MsgBox(n_subasunto & " tiene " & added_hcl_extra & " horas  normales en base de datos, si introduce " & add_hCL_improd & " horas mas, supera las horas maximas establecidas para la fecha indicada", MsgBoxStyle.OkCancel, "Horas Cliente")

                    Else
                        If Not cnx.isOpen Then
                            cnx.abrirConexion()
                        End If
                        Dim Sql As String = "INSERT INTO gstpr_prod_produccion (fecha, id_permiso, id_not, id_asunto, id_subasunto, id_empleado, id_tipohora, hr, hcl, id_codigo_improductivo, taller, nocturno, administracion, id_jefeequipo, id_tipo_hora_cliente)" &
                            " VALUES (STR_TO_DATE('" & myFecha.ToShortDateString & "', '%d/%m/%Y'), " & permiso & ", " & ot & ", " & id_hutsh & ", " & id_subasunto & ", " & id_empleado & ", " & tipo_hora_3 & ", " & add_hR_improd.ToString.Replace(",", ".") & ", " & add_hCL_improd.ToString.Replace(",", ".") & ", " & IIf(id_improductivo_aux = -1, "Null", id_improductivo_aux) & ", " & taller & ", " & nocturno & ", " & administracion & ", " & jefe_equipo & ", " & id_tipo_hora_cliente_10 & ")"
                        cnx.manipuladorDatos(Sql)
                    End If
                ElseIf Convert.ToDecimal(DataGridView5.Rows(fila.index).Cells(col_hR_cl_extra + 5).Value) < Convert.ToDecimal(DataGridView5.Rows(fila.index).Cells(col_hR_cl_extra + 3).Value) Then
                    Dim id_improductivo_aux As Integer = DataGridView5.Rows(fila.index).Cells(15).Value
                    Dim tipo_hora_3 As Integer = 2
                    Dim add_hR_improd As Double = Convert.ToDecimal(DataGridView5.Rows(fila.index).Cells(col_hR_cl_extra + 5).Value)
                    Dim add_hCL_improd As Double = Convert.ToDecimal(DataGridView5.Rows(fila.index).Cells(col_hR_cl_extra + 5).Value)

                    'comprobar si se supera el maximo diario
                    If added_hr_extra + Convert.ToDecimal(DataGridView5.Rows(fila.index).Cells(col_hR_cl_extra + 3).Value) > e_max_hcl_added Or added_hcl_extra + Convert.ToDecimal(DataGridView5.Rows(fila.index).Cells(col_hR_cl_extra + 4).Value) > i_max_hcl_added Then

                        MsgBox(n_subasunto & " tiene " & added_hr_extra & " horas  normales en base de datos, si introduce " & add_hR_improd & " horas mas, supera las horas maximas establecidas para la fecha indicada", MsgBoxStyle.OkCancel, "Horas Solvirel")
                        MsgBox(n_subasunto & " tiene " & added_hcl_extra & " horas  normales en base de datos, si introduce " & add_hCL_improd & " horas mas, supera las horas maximas establecidas para la fecha indicada", MsgBoxStyle.OkCancel, "Horas Cliente")

                    Else
                        If Not cnx.isOpen Then
                            cnx.abrirConexion()
                        End If
                        Dim Sql As String = "INSERT INTO gstpr_prod_produccion (fecha, id_permiso, id_not, id_asunto, id_subasunto, id_empleado, id_tipohora, hr, hcl, id_codigo_improductivo, taller, nocturno, administracion, id_jefeequipo, id_tipo_hora_cliente)" &
                            " VALUES (STR_TO_DATE('" & myFecha.ToShortDateString & "', '%d/%m/%Y'), " & permiso & ", " & ot & ", " & id_hutsh & ", " & id_subasunto & ", " & id_empleado & ", " & tipo_hora_3 & ", " & add_hR_improd.ToString.Replace(",", ".") & ", " & add_hCL_improd.ToString.Replace(",", ".") & ", " & IIf(id_improductivo_aux = -1, "Null", id_improductivo_aux) & ", " & taller & ", " & nocturno & ", " & administracion & ", " & jefe_equipo & ", " & id_tipo_hora_cliente_10 & ")"
                        cnx.manipuladorDatos(Sql)

                        Dim id_improductivo_aux2 As Integer = -1
                        Dim tipo_hora_32 As Integer = 2
                        Dim add_hR_improd2 As Double = Convert.ToDecimal(DataGridView5.Rows(fila.index).Cells(col_hR_cl_extra + 3).Value) - add_hR_improd
                        Dim add_hCL_improd2 As Double = Convert.ToDecimal(DataGridView5.Rows(fila.index).Cells(col_hR_cl_extra + 4).Value) - add_hCL_improd

                        If Not cnx.isOpen Then
                            cnx.abrirConexion()
                        End If
                        Dim Sq As String = "INSERT INTO gstpr_prod_produccion (fecha, id_permiso, id_not, id_asunto, id_subasunto, id_empleado, id_tipohora, hr, hcl, id_codigo_improductivo, taller, nocturno, administracion, id_jefeequipo, id_tipo_hora_cliente)" &
                            " VALUES (STR_TO_DATE('" & myFecha.ToShortDateString & "', '%d/%m/%Y'), " & permiso & ", " & ot & ", " & id_hutsh & ", " & id_subasunto & ", " & id_empleado & ", " & tipo_hora_32 & ", " & add_hR_improd2.ToString.Replace(",", ".") & ", " & add_hCL_improd2.ToString.Replace(",", ".") & ", " & IIf(id_improductivo_aux2 = -1, "Null", id_improductivo_aux2) & ", " & taller & ", " & nocturno & ", " & administracion & ", " & jefe_equipo & ", " & id_tipo_hora_cliente_10 & ")"
                        cnx.manipuladorDatos(Sq)

                    End If
                End If
            Else
                Dim id_improductivo_aux As Integer = -1
                Dim tipo_hora_3 As Integer = 2
                ' As in the first block, no code is stored when the split column is empty.
                Dim add_hR_improd As Double = Convert.ToDecimal(DataGridView5.Rows(fila.index).Cells(col_hR_cl_extra + 3).Value)
                Dim add_hCL_improd As Double = Convert.ToDecimal(DataGridView5.Rows(fila.index).Cells(col_hR_cl_extra + 4).Value)

                'comprobar si se supera el maximo diario
                If added_hr_extra + add_hR_improd > e_max_hcl_added Or added_hcl_extra + add_hCL_improd > i_max_hcl_added Then

                    MsgBox(n_subasunto & " tiene " & added_hr_extra & " horas  normales en base de datos, si introduce " & add_hR_improd & " horas mas, supera las horas maximas establecidas para la fecha indicada", MsgBoxStyle.OkCancel, "Horas Solvirel")
                    MsgBox(n_subasunto & " tiene " & added_hcl_extra & " horas  normales en base de datos, si introduce " & add_hCL_improd & " horas mas, supera las horas maximas establecidas para la fecha indicada", MsgBoxStyle.OkCancel, "Horas Cliente")

                Else
                    If Not cnx.isOpen Then
                        cnx.abrirConexion()
                    End If
                    Dim Sql As String = "INSERT INTO gstpr_prod_produccion (fecha, id_permiso, id_not, id_asunto, id_subasunto, id_empleado, id_tipohora, hr, hcl, id_codigo_improductivo, taller, nocturno, administracion, id_jefeequipo, id_tipo_hora_cliente)" &
                            " VALUES (STR_TO_DATE('" & myFecha.ToShortDateString & "', '%d/%m/%Y'), " & permiso & ", " & ot & ", " & id_hutsh & ", " & id_subasunto & ", " & id_empleado & ", " & tipo_hora_3 & ", " & add_hR_improd.ToString.Replace(",", ".") & ", " & add_hCL_improd.ToString.Replace(",", ".") & ", " & IIf(id_improductivo_aux = -1, "Null", id_improductivo_aux) & ", " & taller & ", " & nocturno & ", " & administracion & ", " & jefe_equipo & ", " & id_tipo_hora_cliente_10 & ")"
                    cnx.manipuladorDatos(Sql)
                End If
            End If

        Next

        ' Closing runs completar_empleado_Closed, which clears the grid, so rows skipped by a
        ' limit are not kept for another attempt.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Resets the caller fields and empties the grid. A reused instance therefore shows correct
    ''' values only if the caller sets them again before showing it. fecha is not reset and keeps
    ''' its last value.
    ''' </summary>
    Private Sub completar_empleado_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed
        empleado = Nothing
        cod_empleado = Nothing
        cliente = Nothing
        id_jefe_equipo = Nothing
        jefe_equipo = Nothing
        DataGridView5.Rows.Clear()
    End Sub

    ''' <summary>
    ''' Each subject change reloads the work orders and sub-subjects of that subject. Load detaches
    ''' this handler while it binds the subject list.
    ''' </summary>
    Private Sub ComboBox17_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox17.SelectedIndexChanged
        cargar_not(ComboBox5)
        cargar_subasuntos(ComboBox9)
    End Sub

End Class
