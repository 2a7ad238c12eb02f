' Backs a daily work-hours report and its approval screen using MySQL. Each lookup method opens a
' Conexion, clears and refills a class-level DataTable, closes the connection and returns that
' same table, so a later call replaces what an earlier caller holds. On FormParteDiario,
' DataGridView10 gets four leading columns and then one 12-column block per subasunto: visible
' hours, hidden subasunto id, hidden OT id and nine hidden value columns. The save loop and the
' asunto-collection loop walk these blocks in steps of 12 from fixed offsets. On Form_Produccion,
' btt_click creates the OT buttons and sets the report date that btt_click2 later reads, and
' approved lines and reports are then marked in the database.
Imports MySqlConnector

Public Class Parte_Diario
    ''' <summary>
    ''' Id of the acting user. It is written into the approval UPDATEs as the approver and passed on
    ''' to Consultas_Form_Produccion.
    ''' </summary>
    Public _auth_id As String
    Public _permisos As ArrayList

    ''' <summary>
    ''' The asunto this instance works on. It filters partes_a_conformar and the pending-line check
    ''' in marcar_parte_conformado. Inside btt_click2, a local with the same name holds an OT id
    ''' instead.
    ''' </summary>
    Public asunto As Integer
    Public id_cliente As Integer
    Public id_obra_generica As Integer
    ''' <summary>
    ''' The String arguments are converted to Integer on assignment, so a non-numeric value raises
    ''' an InvalidCastException here. obra_generica is later passed to Getgrabar in btt_click2.
    ''' </summary>
    Sub New(asunto As String, _auth_id As String, id_cliente As String, obra_generica As String)
        Me.asunto = asunto
        Me._auth_id = _auth_id
        Me.id_cliente = id_cliente
        Me.id_obra_generica = obra_generica

    End Sub

    ''' <summary>
    ''' Reused result table, cleared and refilled by each call.
    ''' </summary>
    Private Responsable_Parte As New DataTable
    ''' <summary>
    ''' Looks up one employee by code, and nombre comes back as "apellidos, nombre_code". Besides
    ''' returning the table, it copies codigo and nombre into FormParteDiario.TextBox94 and
    ''' TextBox95. It does this even when btt_click on the approval screen calls it.
    ''' </summary>
    Public Function GetResponsable_Parte_Diario(id_empleado As Integer) As DataTable
        Dim conexion As New Conexion
        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If
        Dim consulta As String = "SELECT concat(apellidos, ', ', nombre, '_', cod_empleado) AS nombre, cod_empleado as codigo 
FROM empleados WHERE cod_empleado = " & id_empleado
        Dim adp As New MySqlDataAdapter(consulta, conexion.conexion)
        ' Clearing first stops rows from a previous call piling up in the reused table.
        Responsable_Parte.Clear()
        adp.Fill(Responsable_Parte)
        conexion.cerrarConexion()

        ' The filter is on cod_empleado, so normally there is one row. With no row, the two text
        ' boxes keep their previous content.
        For Each row In Responsable_Parte.Rows
            FormParteDiario.TextBox94.Text = row("codigo")
            FormParteDiario.TextBox95.Text = row("nombre")
        Next

        Return Responsable_Parte
    End Function

    Private todostipoImproductivos As New DataTable
    ''' <summary>
    ''' Non-productive codes for the client given to the constructor, as codigo/nombre pairs for a
    ''' combo box.
    ''' </summary>
    Public Function GetImproductivo() As DataTable

        Dim conexion As New Conexion
        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If
        Dim consulta As String = "SELECT id_cod_improductivo as codigo, definicion as nombre FROM gstpr_prod_codigo_improductivo WHERE id_cliente= " & id_cliente
        Dim adp As New MySqlDataAdapter(consulta, conexion.conexion)
        todostipoImproductivos.Clear()
        adp.Fill(todostipoImproductivos)
        conexion.cerrarConexion()

        Return todostipoImproductivos
    End Function

    ''' <summary>
    ''' Rebuilds DataGridView10 with four leading columns: Nombre (0), Total_N (1), Total_E (2) and
    ''' Observaciones (3). Subasunto blocks added later start at index 4.
    ''' guardar_parte_de_produccion2 and cargar_asuntos_parte rely on that offset, so adding or
    ''' removing a leading column here shifts every block.
    ''' </summary>
    Public Sub añadir_grid_empleados_obra()

        Formulario_Acceso.Vaciar_columnas(FormParteDiario.DataGridView10)


        Dim tempDt As New DataTable
        ' The employee list comes from Consultas_Form_Produccion.GetEmpleados, built with this
        ' instance's asunto, user and client.
        Dim cls_consultas_listado As New Consultas_Form_Produccion(asunto, _auth_id, id_cliente)
        tempDt = cls_consultas_listado.GetEmpleados


        Dim bindingSource1 As New BindingSource()
        bindingSource1.DataSource = tempDt

        Dim comboBoxColumn As New DataGridViewComboBoxColumn()
        comboBoxColumn.Name = "Nombre"
        ' The leading columns are frozen so they stay in view while the blocks scroll
        ' horizontally.
        comboBoxColumn.Frozen = True
        comboBoxColumn.AutoComplete = True

        ' The combo shows nombre but stores codigo. A Nombre cell therefore holds the employee
        ' code, which guardar_parte_de_produccion2 tests for being above 0 and saves as
        ' cod_empleado.
        comboBoxColumn.DataSource = bindingSource1

        comboBoxColumn.DisplayMember = "nombre"
        comboBoxColumn.ValueMember = "codigo"

        FormParteDiario.DataGridView10.Columns.Add(comboBoxColumn)
        FormParteDiario.DataGridView10.Columns("Nombre").Width = 265

        Dim textbox_columna1 As New DataGridViewTextBoxColumn
        textbox_columna1.Name = "Total_N"
        textbox_columna1.Frozen = True
        ' Total_N and Total_E are read-only display columns, and no method of this class fills
        ' them.
        textbox_columna1.ReadOnly = True
        FormParteDiario.DataGridView10.Columns.Add(textbox_columna1)
        FormParteDiario.DataGridView10.Columns("Total_N").Width = 50

        Dim textbox_columna10 As New DataGridViewTextBoxColumn
        textbox_columna10.Name = "Total_E"
        textbox_columna10.Frozen = True
        textbox_columna10.ReadOnly = True
        FormParteDiario.DataGridView10.Columns.Add(textbox_columna10)
        FormParteDiario.DataGridView10.Columns("Total_E").Width = 50

        Dim textbox_columna99 As New DataGridViewTextBoxColumn
        textbox_columna99.Name = "Observaciones"
        textbox_columna99.Frozen = True
        FormParteDiario.DataGridView10.Columns.Add(textbox_columna99)
        FormParteDiario.DataGridView10.Columns("Observaciones").Width = 250

    End Sub

    ''' <summary>
    ''' Gives a subasunto block an OT. With fijar_subasunto = 1, a new block is created directly
    ''' with its OT. Otherwise, a block added earlier without an OT is found by its placeholder
    ''' column name "{id_subasunto}_ot_vacia" and renamed in place. If no such block exists, nothing
    ''' changes.
    ''' </summary>
    Public Sub añadir_n_ot_a_subasunto(fijar_subasunto As Integer, id_subasunto As Integer, id_ot As Integer, asunto_texto As String, subasunto As String, n_ot As String)

        If fijar_subasunto = 1 Then


            añadir_columnas_grid_empleados_obra(1, id_subasunto, id_ot, asunto_texto, subasunto, n_ot)
        Else

            Dim sin_ot As Integer = 0
            ' sin_ot becomes 1 after the first match, so at most one placeholder block is
            ' converted per call.
            For Each columna As DataGridViewColumn In FormParteDiario.DataGridView10.Columns
                If sin_ot = 0 Then
                    For Each columna2 As DataGridViewColumn In FormParteDiario.DataGridView10.Columns
                        ' The duplicate check uses the visible-name rule of
                        ' añadir_columnas_grid_empleados_obra. The name is asunto_texto, then "-",
                        ' then the part of subasunto before the first "_" cut at its first space,
                        ' then " " and n_ot. Example: "A1", "07 Obra_x" and "OT3" give "A1-07
                        ' OT3".
                        If columna2.Name = asunto_texto & "-" & Split(subasunto, "_", -1, CompareMethod.Binary)(0).Split(New Char() {" "c})(0) & " " & n_ot Then
                            MsgBox("Ya existe el subasunto introducido en este parte")
                            Exit Sub
                        End If
                    Next
                    ' The OT column sits at block offset 2, so a - 2 is the block's visible hours
                    ' column, and its name gets the OT number appended.
                    If columna.Name = id_subasunto & "_ot_vacia" Then
                        columna.Name = id_ot
                        Dim a As Integer = columna.Index
                        FormParteDiario.DataGridView10.Columns(a - 2).Name = FormParteDiario.DataGridView10.Columns(a - 2).Name & " " & n_ot
                        For Each columna2 As DataGridViewColumn In FormParteDiario.DataGridView10.Columns
                            ' The hidden value columns were named "uno_{id_subasunto}_0" and so
                            ' on. Replacing "_0" with "_{id_ot}" gives them the same suffix as a
                            ' block created with its OT.
                            If columna2.Name.Contains(id_subasunto & "_0") Then
                                columna2.Name = columna2.Name.Replace("_0", "_" & id_ot)
                            End If
                        Next
                        sin_ot = 1
                    End If
                End If
            Next

        End If
    End Sub

    ''' <summary>
    ''' Appends one 12-column block for a subasunto. With fijar_ot = 1, the visible column's name
    ''' includes the OT number and id_ot is stored. Otherwise the name omits the OT and id_ot is
    ''' forced to 0, leaving a placeholder for añadir_n_ot_a_subasunto. A duplicate visible name
    ''' shows a message and adds nothing.
    ''' </summary>
    Public Sub añadir_columnas_grid_empleados_obra(fijar_ot As Integer, id_subasunto As Integer, id_ot As Integer, asunto_texto As String, subasunto As String, n_ot As String)

        ' This is the column count before adding. The block's DisplayIndex values run from a to a
        ' + 11, so the block displays in the order it is stored.
        Dim a As Integer = FormParteDiario.DataGridView10.ColumnCount

        Dim textbox_columna1 As New DataGridViewTextBoxColumn
        If fijar_ot = 1 Then
            For Each columna As DataGridViewColumn In FormParteDiario.DataGridView10.Columns
                If columna.Name = asunto_texto & "-" & Split(subasunto, "_", -1, CompareMethod.Binary)(0).Split(New Char() {" "c})(0) & " " & n_ot Then
                    MsgBox("Ya existe el subasunto introducido en este parte")
                    Exit Sub
                End If
            Next

            textbox_columna1.Name = asunto_texto & "-" & Split(subasunto, "_", -1, CompareMethod.Binary)(0).Split(New Char() {" "c})(0) & " " & n_ot

        Else
            For Each columna As DataGridViewColumn In FormParteDiario.DataGridView10.Columns
                If columna.Name = asunto_texto & "-" & Split(subasunto, "_", -1, CompareMethod.Binary)(0).Split(New Char() {" "c})(0) Then
                    MsgBox("Ya existe el subasunto introducido en este parte")
                    Exit Sub
                End If
            Next

            textbox_columna1.Name = asunto_texto & "-" & Split(subasunto, "_", -1, CompareMethod.Binary)(0).Split(New Char() {" "c})(0)

            ' A zero id_ot flows into the hidden value column names, for example "uno_12_0", which
            ' is the pattern añadir_n_ot_a_subasunto searches for.
            id_ot = 0
        End If




        textbox_columna1.ReadOnly = False
        textbox_columna1.Visible = True
        textbox_columna1.Width = 85
        textbox_columna1.DisplayIndex = a
        ' N2 shows the entered hours with two decimals, so 7.5 displays as 7.50, using the current
        ' culture's separator.
        textbox_columna1.DefaultCellStyle.Format = "N2"
        FormParteDiario.DataGridView10.Columns.Add(textbox_columna1)


        Dim textbox_columna2 As New DataGridViewTextBoxColumn ' columna no visible
        ' The column name carries the subasunto id. guardar_parte_de_produccion2 reads Columns(c +
        ' 1).Name back with CInt, while cargar_asuntos_parte reads this column's cell in the first
        ' row.
        textbox_columna2.Name = id_subasunto
        textbox_columna2.Visible = False
        textbox_columna2.Width = 50
        textbox_columna2.DisplayIndex = a + 1
        FormParteDiario.DataGridView10.Columns.Add(textbox_columna2)

        Dim textbox_columna3 As New DataGridViewTextBoxColumn ' columna no visible
        ' A block added without its OT (id_ot 0 above) leaves a placeholder name that
        ' añadir_n_ot_a_subasunto later replaces with the OT id.
        If id_ot = 0 Then
            textbox_columna3.Name = id_subasunto & "_ot_vacia"
        Else
            textbox_columna3.Name = id_ot
        End If
        textbox_columna3.Visible = False
        textbox_columna3.Width = 50
        textbox_columna3.DisplayIndex = a + 2
        FormParteDiario.DataGridView10.Columns.Add(textbox_columna3)

        Dim textbox_columna4 As New DataGridViewTextBoxColumn ' columna no visible
        ' Nine hidden columns follow at offsets 3 to 11, uno_ through nueve_, each named
        ' "{word}_{id_subasunto}_{id_ot}".
        textbox_columna4.Name = "uno_" & id_subasunto & "_" & id_ot
        textbox_columna4.Visible = False
        textbox_columna4.Width = 50
        textbox_columna4.DisplayIndex = a + 3
        FormParteDiario.DataGridView10.Columns.Add(textbox_columna4)

        Dim textbox_columna5 As New DataGridViewTextBoxColumn ' columna no visible
        textbox_columna5.Name = "dos_" & id_subasunto & "_" & id_ot
        textbox_columna5.Visible = False
        textbox_columna5.Width = 50
        textbox_columna5.DisplayIndex = a + 4
        FormParteDiario.DataGridView10.Columns.Add(textbox_columna5)

        Dim textbox_columna6 As New DataGridViewTextBoxColumn ' columna no visible
        textbox_columna6.Name = "tres_" & id_subasunto & "_" & id_ot
        textbox_columna6.Visible = False
        textbox_columna6.Width = 50
        textbox_columna6.DisplayIndex = a + 5
        FormParteDiario.DataGridView10.Columns.Add(textbox_columna6)

        Dim textbox_columna7 As New DataGridViewTextBoxColumn ' columna no visible
        textbox_columna7.Name = "cuatro_" & id_subasunto & "_" & id_ot
        textbox_columna7.Visible = False
        textbox_columna7.Width = 50
        textbox_columna7.DisplayIndex = a + 6
        FormParteDiario.DataGridView10.Columns.Add(textbox_columna7)

        Dim textbox_columna8 As New DataGridViewTextBoxColumn ' columna no visible
        textbox_columna8.Name = "cinco_" & id_subasunto & "_" & id_ot
        textbox_columna8.Visible = False
        textbox_columna8.Width = 50
        textbox_columna8.DisplayIndex = a + 7
        FormParteDiario.DataGridView10.Columns.Add(textbox_columna8)

        Dim textbox_columna9 As New DataGridViewTextBoxColumn ' columna no visible
        textbox_columna9.Name = "seis_" & id_subasunto & "_" & id_ot
        textbox_columna9.Visible = False
        textbox_columna9.Width = 50
        textbox_columna9.DisplayIndex = a + 8
        FormParteDiario.DataGridView10.Columns.Add(textbox_columna9)

        Dim textbox_columna10 As New DataGridViewTextBoxColumn ' columna no visible
        textbox_columna10.Name = "siete_" & id_subasunto & "_" & id_ot
        textbox_columna10.Visible = False
        textbox_columna10.Width = 50
        textbox_columna10.DisplayIndex = a + 9
        FormParteDiario.DataGridView10.Columns.Add(textbox_columna10)

        Dim textbox_columna11 As New DataGridViewTextBoxColumn ' columna no visible
        textbox_columna11.Name = "ocho_" & id_subasunto & "_" & id_ot
        textbox_columna11.Visible = False
        textbox_columna11.Width = 50
        textbox_columna11.DisplayIndex = a + 10
        FormParteDiario.DataGridView10.Columns.Add(textbox_columna11)

        Dim textbox_columna12 As New DataGridViewTextBoxColumn ' columna no visible
        textbox_columna12.Name = "nueve_" & id_subasunto & "_" & id_ot
        textbox_columna12.Visible = False
        textbox_columna12.Width = 50
        textbox_columna12.DisplayIndex = a + 11
        FormParteDiario.DataGridView10.Columns.Add(textbox_columna12)

    End Sub


    Private TodosSubasuntos As New DataTable
    ''' <summary>
    ''' Subasuntos of one asunto, with nombre joined from subasunto and nombre_subasunto.
    ''' </summary>
    Public Function GetSubasuntos(asunto As Integer) As DataTable

        Dim conexion As New Conexion
        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If
        Dim consulta As String = "SELECT id_subasunto as codigo, CONCAT(subasunto, ' ', nombre_subasunto) AS nombre 
FROM subasuntos WHERE id_asunto= " + asunto.ToString
        Dim adp As New MySqlDataAdapter(consulta, conexion.conexion)
        TodosSubasuntos.Clear()
        adp.Fill(TodosSubasuntos)
        conexion.cerrarConexion()
        Return TodosSubasuntos
    End Function

    Private TodosNot As New DataTable
    ''' <summary>
    ''' OTs of an asunto whose fecha_eliminacion is NULL, newest id first.
    ''' </summary>
    Public Function GetNot(asunto As Integer) As DataTable
        Dim conexion As New Conexion
        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If
        Dim consulta As String = "SELECT n.id_not as codigo, n.n_ot as nombre FROM gstpr_prod_not AS n 
WHERE n.fecha_eliminacion IS NULL AND n.id_asunto = " & asunto & " ORDER BY n.id_not desc"
        Dim adp As New MySqlDataAdapter(consulta, conexion.conexion)
        TodosNot.Clear()
        adp.Fill(TodosNot)
        conexion.cerrarConexion()
        Return TodosNot
    End Function

    'asunto que se esta mirando el estado
    Private TodosAsuntos As New DataTable
    ''' <summary>
    ''' Asuntos whose estado_asunto_libro is one of three listed values.
    ''' </summary>
    Public Function GetAsuntos() As DataTable
        Dim conexion As New Conexion
        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If
        Dim consulta As String = "SELECT asunto AS nombre, id_asunto AS codigo FROM asuntos WHERE 
estado_asunto_libro ='Abierto' or estado_asunto_libro ='Gastos Delegación' or estado_asunto_libro='Gastos Generales'"
        Dim adp As New MySqlDataAdapter(consulta, conexion.conexion)
        TodosAsuntos.Clear()
        adp.Fill(TodosAsuntos)
        conexion.cerrarConexion()
        Return TodosAsuntos
    End Function

    Private todosIncidencias As New DataTable
    Private todosTnp As New DataTable
    ''' <summary>
    ''' Toggles a classification button between off (GreenYellow) and on (LimeGreen). Turning it on
    ''' shows cuadro_texto with valor. For buttons labelled Improductivas, Incidencia or Tnp's, it
    ''' also colours the matching form button and shows and fills its combo box. Turning it off
    ''' hides and resets them. Any other button text only toggles the button itself and
    ''' cuadro_texto.
    ''' </summary>
    Public Sub GetBotonesClasificarHoras(boton As Button, cuadro_texto As TextBox, valor As String)

        Dim dato_extra2 As Integer
        ' The name of the column two places right of FormParteDiario.columna_parte_horas is
        ' converted with CInt before either branch runs. That name must therefore be numeric even
        ' when the button is being turned off. In the block layout, an hours column at offset 0
        ' has its OT column at +2. The value is passed to GetTNP.
        dato_extra2 = CInt(FormParteDiario.DataGridView10.Columns(FormParteDiario.columna_parte_horas + 2).Name)

        Dim consultas_form As New Consultas_Form_Produccion(asunto, _auth_id, id_cliente)

        If boton.BackColor = Color.GreenYellow Then
            boton.BackColor = Color.LimeGreen
            cuadro_texto.Clear()
            cuadro_texto.Text = valor
            cuadro_texto.Visible = True

            If boton.Text = "Improductivas" Then
                FormParteDiario.Button59.BackColor = Color.LimeGreen
                FormParteDiario.ComboBox10.Visible = True
                todostipoImproductivos = GetImproductivo()
                FormParteDiario.ComboBox10.DataSource = todostipoImproductivos
                FormParteDiario.ComboBox10.DisplayMember = "nombre"
                FormParteDiario.ComboBox10.ValueMember = "codigo"
            End If

            If boton.Text = "Incidencia" Then
                FormParteDiario.Button61.BackColor = Color.LimeGreen
                FormParteDiario.ComboBox11.Visible = True
                ' Incidencias come from Consultas_Form_Produccion, and the TNP list below is
                ' filtered by the column id read above.
                todosIncidencias = consultas_form.Getincidencias()
                FormParteDiario.ComboBox11.DataSource = todosIncidencias
                FormParteDiario.ComboBox11.DisplayMember = "nombre"
                FormParteDiario.ComboBox11.ValueMember = "codigo"
            End If

            If boton.Text = "Tnp's" Then
                FormParteDiario.Button55.BackColor = Color.LimeGreen
                FormParteDiario.ComboBox15.Visible = True
                todosTnp = consultas_form.GetTNP(dato_extra2)
                FormParteDiario.ComboBox15.DataSource = todosTnp
                FormParteDiario.ComboBox15.DisplayMember = "nombre"
                FormParteDiario.ComboBox15.ValueMember = "codigo"
            End If

        Else
            boton.BackColor = Color.GreenYellow
            cuadro_texto.Clear()
            cuadro_texto.Visible = False

            If boton.Text = "Improductivas" Then
                FormParteDiario.Button59.BackColor = Color.GreenYellow
                ' ResetText clears the combo's shown text but leaves its DataSource bound.
                FormParteDiario.ComboBox10.ResetText()
                FormParteDiario.ComboBox10.Visible = False
            End If
            If boton.Text = "Incidencia" Then
                FormParteDiario.Button61.BackColor = Color.GreenYellow
                FormParteDiario.ComboBox11.ResetText()
                FormParteDiario.ComboBox11.Visible = False
            End If
            If boton.Text = "Tnp's" Then
                FormParteDiario.Button55.BackColor = Color.GreenYellow
                FormParteDiario.ComboBox15.ResetText()
                FormParteDiario.ComboBox15.Visible = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Builds one underscore-joined value of 14 fields: the entered value, then 13 hour and code
    ''' fields from FormParteDiario. btt_click2 splits a stored dato_parte on "_" and reads
    ''' positions 0 to 11 and 13. Field order therefore matters, and any field containing "_" would
    ''' shift every later position.
    ''' </summary>
    Function crear_nombre_boton(tb_value As String)

        Dim nombre_boton As String
        nombre_boton = tb_value & "_" & FormParteDiario.h_normales & "_" & FormParteDiario.h_extras & "_" & FormParteDiario.h_nocturnas & "_" & FormParteDiario.h_adm & "_" & FormParteDiario.h_festivas & "_" & FormParteDiario.h_reten & "_" & FormParteDiario.h_taller & "_" & FormParteDiario.h_improd & "_" & FormParteDiario.cod_impro & "_" & FormParteDiario.h_incidencia & "_" & FormParteDiario.motivo_inc & "_" & FormParteDiario.h_tnp & "_" & FormParteDiario.tnp_ot

        Return nombre_boton

    End Function

    ''' <summary>
    ''' Uses the same 14-field layout as crear_nombre_boton, but positions 1 to 7 carry the fijar_
    ''' flags instead of hour amounts.
    ''' </summary>
    Function crear_nombre_Tipo_Hora_Unico(tb_value As String)

        Dim nombre_boton As String
        nombre_boton = tb_value & "_" & FormParteDiario.fijar_N & "_" & FormParteDiario.fijar_E & "_" & FormParteDiario.fijar_Nc & "_" & FormParteDiario.fijar_A & "_" & FormParteDiario.fijar_F & "_" & FormParteDiario.fijar_R & "_" & FormParteDiario.fijar_T & "_" & FormParteDiario.h_improd & "_" & FormParteDiario.cod_impro & "_" & FormParteDiario.h_incidencia & "_" & FormParteDiario.motivo_inc & "_" & FormParteDiario.h_tnp & "_" & FormParteDiario.tnp_ot

        Return nombre_boton

    End Function

    ''' <summary>
    ''' Returns "1" for a checked box and "0" otherwise; the Integer literal is stored in a String.
    ''' </summary>
    Function valor_varible2(cb As CheckBox)
        Dim valor As String
        If cb.Checked = True Then
            valor = 1
        ElseIf cb.Checked = False Then
            valor = 0
        End If

        Return valor
    End Function
    ''' <summary>
    ''' Picks which of the eight FormParteDiario fields, uno to ocho, receives the built value by
    ''' matching the text box name. A name that matches none leaves all eight unchanged. The comma
    ''' is turned into a dot first, so "7,5" starts the value as "7.5_".
    ''' </summary>
    Public Sub crear_label_horas(tb As String, tb_value As String)

        If tb = FormParteDiario.TextBox97.Name Then 'h_normales
            FormParteDiario.uno = crear_nombre_boton(tb_value.ToString.Replace(",", "."))
        ElseIf tb = FormParteDiario.TextBox99.Name Then 'h_extras
            FormParteDiario.dos = crear_nombre_boton(tb_value.ToString.Replace(",", "."))
        ElseIf tb = FormParteDiario.TextBox100.Name Then 'h_nocturnas
            FormParteDiario.tres = crear_nombre_boton(tb_value.ToString.Replace(",", "."))
        ElseIf tb = FormParteDiario.TextBox108.Name Then 'h_admin
            FormParteDiario.cuatro = crear_nombre_boton(tb_value.ToString.Replace(",", "."))
        ElseIf tb = FormParteDiario.TextBox109.Name Then 'h_festivas
            FormParteDiario.cinco = crear_nombre_boton(tb_value.ToString.Replace(",", "."))
        ElseIf tb = FormParteDiario.TextBox98.Name Then 'h_reten
            FormParteDiario.seis = crear_nombre_boton(tb_value.ToString.Replace(",", "."))
        ElseIf tb = FormParteDiario.TextBox112.Name Then 'h_taller
            FormParteDiario.siete = crear_nombre_boton(tb_value.ToString.Replace(",", "."))
        ElseIf tb = FormParteDiario.TextBox111.Name Then '' h_improductivas
            FormParteDiario.ocho = crear_nombre_boton(tb_value.ToString.Replace(",", "."))

        End If

    End Sub

    ''' <summary>
    ''' Inserts a report header for a responsable and date, then returns the id read through
    ''' conexion.ultimo_id before the connection is closed. A Nothing date is escaped as an empty
    ''' string.
    ''' </summary>
    Public Function generar_parte_produccion(fecha As String, responsable As Integer) As Integer
        Dim id_parte As Integer

        Dim conexion As New Conexion
        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If

        Dim consulta As String = "INSERT INTO gstpr_prod_partes_horas (responsable, fecha) VALUES (" & responsable & ", '" & MySqlHelper.EscapeString(If(fecha, "")) & "')"
        conexion.manipuladorDatos(consulta)

        id_parte = conexion.ultimo_id("gstpr_prod_partes_horas")


        conexion.cerrarConexion()

        Return id_parte
    End Function

    ''' <summary>
    ''' Returns the id of the report for that responsable and date, or -1 when there is none. If
    ''' several match, the last one read is returned.
    ''' </summary>
    Public Function parte_horas_fecha(responsable As Integer, fecha As String)

        Dim conexion As New Conexion
        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If

        Dim reader As MySqlDataReader
        Dim id_parte As Integer

        Dim consulta As String = "SELECT id_prod_parte as codigo FROM gstpr_prod_partes_horas 
WHERE responsable = " & responsable & " AND fecha = '" & MySqlHelper.EscapeString(If(fecha, "")) & "'"
        reader = conexion.consulta(consulta)
        If reader.HasRows = False Then
            id_parte = -1
        Else
            While reader.Read()
                id_parte = CInt(reader("codigo"))
            End While
        End If
        reader.Close()
        conexion.cerrarConexion()
        Return id_parte
    End Function


    ''' <summary>
    ''' Records which asuntos a saved report touches. Starting at column 5, the hidden subasunto id
    ''' of the first block, it steps by 12 to each block. For each block it reads the subasunto id
    ''' from the first grid row and looks up its id_asunto, keeping distinct values. It then inserts
    ''' one link row per asunto.
    ''' </summary>
    Public Sub cargar_asuntos_parte(id_parte As Integer)


        Dim conexion As New Conexion
        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If

        Dim reader As MySqlDataReader
        Dim lista_subasuntos As New ArrayList

        Dim c As Integer = 5
        Dim subasunto As Integer
        ' ColumnCount - 4 bounds c so the loop ends after the last block. With one block (16
        ' columns), d is 12 and only c = 5 runs.
        Dim d As Integer = FormParteDiario.DataGridView10.ColumnCount - 4

        While c <= d
            ' This needs at least one grid row, because the subasunto id is taken from row 0 only.
            subasunto = FormParteDiario.DataGridView10.Rows(0).Cells(c).Value
            Dim consulta As String = "SELECT id_asunto as codigo FROM subasuntos WHERE id_subasunto= " + subasunto.ToString

            reader = conexion.consulta(consulta)
            While reader.Read()
                If Not lista_subasuntos.Contains(reader("codigo")) Then
                    lista_subasuntos.Add(reader("codigo"))
                End If
            End While
            reader.Close()
            c += 12
        End While

        ' The join and split turn, for example, {3, 7} into "3; 7" and then into "3" and " 7". The
        ' leading space does no harm in the numeric INSERT.
        Dim lista_subasuntos_string As String = String.Join("; ", lista_subasuntos.ToArray())
        Dim array_horas As Array = lista_subasuntos_string.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
        For Each linea As String In array_horas
            Dim consulta As String = "INSERT INTO gstpr_prod_partes_horas_asuntos (id_prod_parte, id_asunto) 
VALUES (" & id_parte & ", " & linea & ")"
            conexion.manipuladorDatos(consulta)
        Next
        conexion.cerrarConexion()
    End Sub

    ''' <summary>
    ''' Returns the id_asunto of a subasunto, or 0 (the Integer default) when none is found.
    ''' </summary>
    Public Function extraer_asunto(id_subasunto As Integer)

        Dim asunto As Integer
        Dim conexion As New Conexion
        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If

        Dim reader As MySqlDataReader

        Dim consulta As String = "SELECT id_asunto as codigo FROM subasuntos WHERE id_subasunto= " + id_subasunto.ToString
        reader = conexion.consulta(consulta)
        While reader.Read()
            asunto = CInt(reader("codigo"))
        End While
        reader.Close()
        conexion.cerrarConexion()
        Return asunto

    End Function

    Private todosPartesHoras As New DataTable
    ''' <summary>
    ''' Ids of the reports with the given date and responsable.
    ''' </summary>
    Public Function consultar_parte_produccion_por_responsable(fecha As String, responsable As Integer) As DataTable

        Dim conexion As New Conexion
        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If
        Dim consulta As String = "SELECT p.id_prod_parte as codigo FROM gstpr_prod_partes_horas AS p 
WHERE p.fecha = '" & MySqlHelper.EscapeString(If(fecha, "")) & "' AND p.responsable = " & responsable
        Dim adp As New MySqlDataAdapter(consulta, conexion.conexion)
        todosPartesHoras.Clear()
        adp.Fill(todosPartesHoras)
        conexion.cerrarConexion()

        Return todosPartesHoras

    End Function

    Private todosPartesHoras_porid As New DataTable
    ''' <summary>
    ''' Responsable and date of one report by id; btt_click uses the date.
    ''' </summary>
    Public Function consultar_parte_produccion_por_id_sinfecha(id_parte As Integer) As DataTable

        Dim conexion As New Conexion
        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If
        Dim consulta As String = "SELECT p.responsable, p.fecha FROM gstpr_prod_partes_horas AS p 
WHERE p.id_prod_parte = " & id_parte
        Dim adp As New MySqlDataAdapter(consulta, conexion.conexion)
        todosPartesHoras_porid.Clear()
        adp.Fill(todosPartesHoras_porid)
        conexion.cerrarConexion()

        Return todosPartesHoras_porid

    End Function

    ''' <summary>
    ''' Returns 1 when a report with this id exists and 0 otherwise.
    ''' </summary>
    Public Function consultar_parte_produccion_por_id(id_parte As Integer) As Integer


        Dim conexion As New Conexion
        Dim reader As MySqlDataReader
        Dim resultado As Integer = 0
        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If
        Dim consulta As String = "SELECT p.id_prod_parte as codigo FROM gstpr_prod_partes_horas AS p 
WHERE p.id_prod_parte = " & id_parte
        Dim adp As New MySqlDataAdapter(consulta, conexion.conexion)

        reader = conexion.consulta(consulta)

        If reader.HasRows = False Then


            reader.Close()


        Else
            While reader.Read()
                resultado = 1
            End While
            reader.Close()

        End If

        conexion.cerrarConexion()
        Return resultado

    End Function

    ''' <summary>
    ''' Writes the grid to gstpr_prod_datos_partes_horas for an existing report id. Each row whose
    ''' employee code is above 0 is scanned block by block, from column 4 in steps of 12. A block
    ''' with non-zero hours writes one line per non-empty hidden value column. Each line carries the
    ''' employee, observations, subasunto id, OT id and the value text as dato_parte.
    ''' </summary>
    Public Sub guardar_parte_de_produccion2(id_parte As Integer)
        Dim conexion As New Conexion
        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If


        For Each fila As DataGridViewRow In FormParteDiario.DataGridView10.Rows

            ' An empty Nombre cell compares as 0, so blank rows are skipped.
            If fila.Cells("Nombre").Value > 0 Then
                Dim id_empleado As Integer = CInt(fila.Cells("Nombre").Value)
                Dim observaciones As String = fila.Cells("Observaciones").Value
                Dim c As Integer = 4
                ' ColumnCount - 3 stops c after the last block's hours column. With one block (16
                ' columns), only c = 4 runs.
                Dim d As Integer = FormParteDiario.DataGridView10.ColumnCount - 3
                While c <= d
                    Dim h_normales As Decimal
                    h_normales = fila.Cells(c).Value
                    ' An empty hours cell converts to 0, which skips the block.
                    If h_normales <> 0 Then
                        Dim e As Integer = 3
                        ' Offsets 3 to 10 are the hidden columns uno_ to ocho_; nueve_ at offset
                        ' 11 is not read here.
                        While e <= 10
                            ' The name of the column at c + 1 is the subasunto id, whatever the
                            ' variable name says. The column at c + 2 holds the OT id, and -1
                            ' there is written as Null.
                            Dim id_asunto As Integer = CInt(FormParteDiario.DataGridView10.Columns(c + 1).Name)
                            Dim id_mot As Integer = CInt(FormParteDiario.DataGridView10.Columns(c + 2).Name)
                            Dim dato_parte As String = fila.Cells(c + e).Value
                            If dato_parte <> "" Then
                                ' Empty observations are written as Null. Hours use a dot decimal,
                                ' so 7,5 under a comma culture is stored as 7.5.
                                Dim consulta As String = "INSERT INTO gstpr_prod_datos_partes_horas (id_prod_parte, cod_empleado, 
observaciones, id_subasunto, id_not, normales, dato_parte) VALUES (" & id_parte & ", " & id_empleado & ", " & IIf(observaciones = "", "Null", "'" & MySqlHelper.EscapeString(If(observaciones, "")) & "'") & ",
" & id_asunto & ", " & IIf(id_mot = -1, "Null", id_mot) & ", " & h_normales.ToString.Replace(",", ".") & ", '" & MySqlHelper.EscapeString(dato_parte) & "')"
                                conexion.manipuladorDatos(consulta)
                                ' h_normales is reset after the first insert and is not re-read
                                ' inside this loop. Later lines of the same block therefore store
                                ' 0 as normales.
                                h_normales = Nothing
                                id_asunto = Nothing
                                id_mot = Nothing
                                dato_parte = Nothing
                            End If
                            e += 1
                        End While
                    End If

                    c += 12
                End While
            End If

        Next

        conexion.cerrarConexion()


    End Sub

    ' ======================================================================FORMULARIO CONFORMAR PARTES DE PRODUCCION =========================================================================

    Private todosPartesConformar As New DataTable
    ''' <summary>
    ''' Reports linked to this instance's asunto whose link row is not yet conformado, with the
    ''' responsable's full name. The WHERE tests pa columns, so reports with no link row for the
    ''' asunto are left out despite the LEFT JOIN.
    ''' </summary>
    Public Function partes_a_conformar()

        Dim conexion As New Conexion
        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If
        Dim consulta As String = "SELECT ph.id_prod_parte as codigo, ph.responsable, e.nombre_completo 
FROM gstpr_prod_partes_horas as ph
LEFT JOIN gstpr_prod_partes_horas_asuntos as pa on pa.id_prod_parte=ph.id_prod_parte
LEFT JOIN empleados as e on e.cod_empleado=ph.responsable
WHERE pa.conformado IS Null AND pa.id_asunto = " & asunto
        Dim adp As New MySqlDataAdapter(consulta, conexion.conexion)
        todosPartesConformar.Clear()
        adp.Fill(todosPartesConformar)
        conexion.cerrarConexion()
        Return todosPartesConformar

    End Function

    Private todosOt_PartesConformar As New DataTable
    Public Function ot_partes_a_conformar(id_prod_parte As Integer)

        Dim conexion As New Conexion
        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If
        Dim consulta As String = "SELECT DISTINCT pd.id_not, n.n_ot, pd.id_subasunto, CONCAT(subasunto, ' ', nombre_subasunto) 
as subasunto FROM gstpr_prod_datos_partes_horas as pd
LEFT JOIN gstpr_prod_not as n on n.id_not=pd.id_not
LEFT JOIN subasuntos as s on s.id_subasunto=pd.id_subasunto
WHERE pd.id_prod_parte = " & id_prod_parte
        Dim adp As New MySqlDataAdapter(consulta, conexion.conexion)
        todosOt_PartesConformar.Clear()
        adp.Fill(todosOt_PartesConformar)
        conexion.cerrarConexion()
        Return todosOt_PartesConformar

    End Function

    ''' <summary>
    ''' Unapproved lines of a report, ordered by employee. An id_not of -1 drops the OT filter; any
    ''' other value limits the lines to that OT.
    ''' </summary>
    Public Function datos_ot_partes_a_conformar(id_not As Integer, id_parte As Integer)

        Dim conexion As New Conexion
        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If

        Dim extra As String

        If id_not = -1 Then
            extra = ""
        Else
            extra = " AND pd.id_not = " & id_not
        End If

        Dim consulta As String = "SELECT
pd.id_not, 
n.n_ot, 
pd.id_subasunto, CONCAT(subasunto, ' ', nombre_subasunto) as subasunto,
pd.id_prod_datos_parte as id_linea,
pd.cod_empleado,
pd.observaciones,
pd.dato_parte
FROM gstpr_prod_datos_partes_horas as pd
LEFT JOIN gstpr_prod_not as n on n.id_not=pd.id_not
LEFT JOIN subasuntos as s on s.id_subasunto=pd.id_subasunto
WHERE pd.linea_conformada IS Null AND pd.id_prod_parte = " & id_parte & extra & " ORDER BY cod_empleado"
        Dim adp As New MySqlDataAdapter(consulta, conexion.conexion)
        todosOt_PartesConformar.Clear()
        adp.Fill(todosOt_PartesConformar)
        conexion.cerrarConexion()
        Return todosOt_PartesConformar

    End Function


    ''' <summary>
    ''' Adds a 110x34 panel to spt_p at y = 4 + cuenta * 34, so panels stack without gaps: cuenta 0,
    ''' 1 and 2 give y 4, 38 and 72. The panel gets one button that fills it.
    ''' </summary>
    Function añadir_panel(nombre_panel As String, cuenta As Integer, nombre_boton As String, spt_p As SplitterPanel)

        Dim altura As Integer
        altura = 4 + (cuenta * 34)

        Dim paneloperario As New Panel
        paneloperario.Name = nombre_panel
        paneloperario.Height = 34
        paneloperario.Width = 110
        paneloperario.BackColor = Color.YellowGreen
        paneloperario.Location = New Point(4, altura)

        spt_p.Controls.Add(paneloperario)

        añadir_boton_panel(nombre_boton, paneloperario)

        Return añadir_panel

    End Function

    ''' <summary>
    ''' A button whose name contains "ot" anywhere is an OT button: it shows the third "_" field
    ''' (n_ot) and runs btt_click2. Any other name is shown whole and runs btt_click, which expects
    ''' the form "responsable_idparte".
    ''' </summary>
    Function añadir_boton_panel(boton As String, panel As Panel)

        Dim botonoperario As New Button

        botonoperario.Name = boton
        botonoperario.Dock = DockStyle.Fill
        Dim myFont As New Font(botonoperario.Font, FontStyle.Bold)
        botonoperario.Font = myFont
        botonoperario.ForeColor = Color.Black

        If botonoperario.Name.Contains("ot") = True Then
            botonoperario.Text = boton.Split("_")(2).ToString
            AddHandler botonoperario.Click, AddressOf btt_click2
        Else
            botonoperario.Text = boton
            AddHandler botonoperario.Click, AddressOf btt_click
        End If

        panel.Controls.Add(botonoperario)


        Return añadir_boton_panel
    End Function

    ''' <summary>
    ''' Handles a report button. It clears the OT button area, parses the responsable and report id
    ''' from the name, and shows the report date and responsable. It then builds one OT button per
    ''' distinct OT/subasunto. The date it puts in DateTimePicker7 is what btt_click2 uses to fetch
    ''' employee totals.
    ''' </summary>
    Private Sub btt_click(sender As Button, e As EventArgs)

        Form_Produccion.SplitContainer5.Panel2.Controls.Clear()


        Dim id_parte As Integer = CInt(sender.Name.Split("_")(1))
        Dim responsable As Integer = CInt(sender.Name.Split("_")(0))

        Dim dt_parte_produccion As New DataTable
        dt_parte_produccion.Clear()
        dt_parte_produccion = consultar_parte_produccion_por_id_sinfecha(id_parte)
        For Each rowProduction In dt_parte_produccion.Rows
            Form_Produccion.DateTimePicker7.Value = rowProduction("fecha")
        Next

        dt_parte_produccion.Clear()
        dt_parte_produccion = GetResponsable_Parte_Diario(responsable)
        For Each rowProduction In dt_parte_produccion.Rows
            Form_Produccion.TextBox96.Text = rowProduction("nombre")
        Next

        ''conformar parte

        Dim lista_partes_conformar As New DataTable

        lista_partes_conformar = ot_partes_a_conformar(id_parte)


        For Each row2 In lista_partes_conformar.Rows

            ' The name layout is ot_{id_not}_{n_ot}_{id_subasunto}_{subasunto}_{id_parte}.
            ' btt_click2 takes fields 1 and 5, so the n_ot and subasunto texts must not contain
            ' "_", or the report id lands in the wrong field. The row index sets the panel's
            ' vertical slot.
            añadir_panel("ot" & "_" & row2("id_not") & "_" & row2("n_ot") & "_" & row2("id_subasunto") & "_" & row2("subasunto") & "_" & id_parte, lista_partes_conformar.Rows.IndexOf(row2), "ot" & "_" & row2("id_not") & "_" & row2("n_ot") & "_" & row2("id_subasunto") & "_" & row2("subasunto") & "_" & id_parte, Form_Produccion.SplitContainer5.Panel2)

        Next

        Form_Produccion.TextBox102.Text = id_parte
        Form_Produccion.TextBox103.ResetText()

    End Sub

    ''' <summary>
    ''' Handles an OT button by filling DataGridView11 with that OT's unapproved lines in the
    ''' report. Each dato_parte is decoded into hours and flag columns, and the employee's name,
    ''' recorded totals and a grabar flag are added.
    ''' </summary>
    Private Sub btt_click2(ByVal sender As Button, ByVal e As EventArgs)

        Form_Produccion.DataGridView11.Rows.Clear()

        ' Field 1 of the name is the OT id. This local asunto shadows the class field, which is
        ' written as Me.asunto below.
        Dim asunto As Integer = sender.Name.Split("_")(1)
        Dim id_parte As Integer = sender.Name.Split("_")(5)
        Form_Produccion.ComboBox5.SelectedValue = asunto


        Dim lista_dato_parte As New DataTable
        lista_dato_parte = datos_ot_partes_a_conformar(asunto, id_parte)

        Dim bnl As New Consultas_Form_Produccion(Me.asunto, _auth_id, id_cliente)

        Dim dt_improductivas As New DataTable
        Dim dt_incidencias As New DataTable
        Dim dt_tnp As New DataTable
        dt_improductivas = bnl.GetImproductivo()
        dt_incidencias = bnl.Getincidencias()
        dt_tnp = bnl.GetTNP(asunto)

        Dim BindingSource1 As New BindingSource()
        Dim BindingSource2 As New BindingSource()
        Dim BindingSource3 As New BindingSource()
        BindingSource1.DataSource = dt_improductivas
        Dim rowView1 As DataRowView
        ' Each lookup gets an extra row with codigo "0", so cells whose value is 0 still find a
        ' matching combo entry.
        rowView1 = BindingSource1.AddNew()
        rowView1("codigo") = "0"
        rowView1("nombre") = "0"
        BindingSource1.EndEdit()
        BindingSource2.DataSource = dt_incidencias
        Dim rowView2 As DataRowView
        rowView2 = BindingSource2.AddNew()
        rowView2("codigo") = "0"
        rowView2("nombre") = "0"
        BindingSource2.EndEdit()
        BindingSource3.DataSource = dt_tnp
        Dim rowView3 As DataRowView
        rowView3 = BindingSource3.AddNew()
        rowView3("codigo") = "0"
        rowView3("nombre") = "0"
        BindingSource3.EndEdit()

        Dim combito As New DataGridViewComboBoxColumn
        ' The columns already exist in DataGridView11; only their data source and members are
        ' replaced.
        combito = Form_Produccion.DataGridView11.Columns("Cod_Impr")
        combito.DataSource = BindingSource1
        combito.DisplayMember = "codigo_improd"
        combito.ValueMember = "codigo"
        combito.DataPropertyName = "codigo"

        Dim comboinc As New DataGridViewComboBoxColumn
        comboinc = Form_Produccion.DataGridView11.Columns("Incidencia")
        comboinc.DataSource = BindingSource2
        comboinc.DisplayMember = "nombre"
        comboinc.ValueMember = "codigo"
        comboinc.DataPropertyName = "codigo"

        Dim combotnp As New DataGridViewComboBoxColumn
        combotnp = Form_Produccion.DataGridView11.Columns("tnp")
        combotnp.DataSource = BindingSource3
        combotnp.DisplayMember = "nombre"
        combotnp.ValueMember = "codigo"
        combotnp.DataPropertyName = "codigo"


        For Each row In lista_dato_parte.Rows

            Dim id_not As Integer = row("id_not")
            Dim n_ot As String = row("n_ot")
            Dim id_sub As Integer = row("id_subasunto")
            Dim subasunto As String = row("subasunto")
            Dim cod_empl As Integer = row("cod_empleado")
            Dim id_linea_parte As Integer = row("id_linea")
            ' Field 0 is the value, and fields 1 and 2 decide whether it counts as w1 or as
            ' normal. Example: "8_1_0_0_0_0_0_0_1_0_0_-1_0_0" gives w1 8 and normal 0. It also
            ' gives pp 8, because fields 1 and 8 are both 1, plus pp2 0 and cod_inc -1.
            Dim obser As Double = row("dato_parte").split("_")(0)
            Dim modelobser As Integer = row("dato_parte").split("_")(1)
            Dim w1 As Double
            If modelobser = 1 Then
                w1 = obser
            Else
                w1 = 0
            End If
            Dim xx As Integer = row("dato_parte").split("_")(2)
            Dim normal As Double

            If xx = 1 Then
                normal = obser
            Else
                normal = 0
            End If

            Dim y As Integer = row("dato_parte").split("_")(3)
            Dim extra As Boolean = IIf(y = 1, True, False)

            Dim zz As Integer = row("dato_parte").split("_")(4)
            Dim boolclick As Boolean = IIf(zz = 1, True, False)

            Dim ss As Integer = row("dato_parte").split("_")(5)
            Dim boolclickextra As Boolean = IIf(ss = 1, True, False)

            Dim rr As Integer = row("dato_parte").split("_")(6)
            Dim boolclickadmin As Boolean = IIf(rr = 1, True, False)

            Dim qq As Integer = row("dato_parte").split("_")(7)
            Dim boolclickreten As Boolean = IIf(qq = 1, True, False)

            Dim pp As Double = 0
            Dim pp2 As Double = 0
            Dim pp3 As Integer = row("dato_parte").split("_")(8)
            If modelobser = 1 And pp3 = 1 Then
                pp = obser
            End If
            If xx = 1 And pp3 = 1 Then
                pp2 = obser
            End If

            ' Field 12 is not read; field 13 supplies boolclickimproductivo.
            Dim cod_imp As Integer = IIf(row("dato_parte").split("_")(9) = 0, 0, row("dato_parte").split("_")(9))
            Dim kk_inc As Integer = row("dato_parte").split("_")(10)
            Dim cod_inc As Integer = IIf(row("dato_parte").split("_")(11) = -1, -1, row("dato_parte").split("_")(11))
            Dim boolclickimproductivo As Integer = IIf(row("dato_parte").split("_")(13) = 0, 0, row("dato_parte").split("_")(13))
            Dim bool As Boolean = False

            ' The date comes from DateTimePicker7 as set by btt_click for the current report.
            Dim fecha As String = Form_Produccion.DateTimePicker7.Value.ToString("yyyy-MM-dd")

            Dim horassingrabas As DataTable
            horassingrabas = bnl.GetTotal_Horas_Empleados(cod_empl, fecha)

            Dim hr1 As Double = 0
            Dim hr2 As Double = 0
            Dim hr3c As Double = 0
            Dim hr4c As Double = 0
            ' With several rows, the last one's totals are kept; with none, they stay 0.
            For Each row2 In horassingrabas.Rows
                hr1 = row2("hr_N")
                hr2 = row2("hr_E")
                hr3c = row2("hcl_N")
                hr4c = row2("hcl_E")

            Next
            Dim nombre As String
            nombre = bnl.GetNombreEmpleado(cod_empl)
            ' A Getgrabar result of "S" ticks the te column; any other value leaves it clear.
            Dim gg As String = bnl.Getgrabar(Form_Produccion.CheckBox11, 1, cod_empl, id_obra_generica)
            Dim te As Boolean
            If gg = "S" Then
                te = True
            Else
                te = False
            End If

            ' Values are added by position and must match DataGridView11's column order. w1 and
            ' normal are each added twice, and the second value is the OT id.
            Form_Produccion.DataGridView11.Rows.Add(Me.asunto, asunto, cod_empl, id_sub, id_linea_parte, kk_inc, nombre, w1, normal, w1, normal, pp, pp2, te, extra, boolclickextra, boolclickreten, boolclick, boolclickadmin, cod_imp, cod_inc, bool, hr1, hr2, hr3c, hr4c, boolclickimproductivo)


        Next

        ' Turning this off removes the blank new-row line below the loaded lines.
        Form_Produccion.DataGridView11.AllowUserToAddRows = False
        ' TextBox103 gets the button text, which is the n_ot field.
        Form_Produccion.TextBox103.Text = sender.Text


    End Sub

    ''' <summary>
    ''' Marks one data line as approved, recording _auth_id as approver and the server's current
    ''' time.
    ''' </summary>
    Public Sub marcar_linea_conformada(linea As Integer)
        Dim conexion As New Conexion
        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If

        Dim consulta As String
        consulta = "UPDATE gstpr_prod_datos_partes_horas SET linea_conformada= '1',  empleado_conformada = " & _auth_id & ", fecha_conformada= Now() WHERE id_prod_datos_parte= " & linea

        conexion.manipuladorDatos(consulta)
        conexion.cerrarConexion()
    End Sub

    ''' <summary>
    ''' Marks a report's asunto link approved once no unapproved lines remain. The pending check
    ''' joins lines to their OT's asunto and filters on the class field asunto, while the update
    ''' targets asunto_conformar. Lines with no OT get a null a.id_asunto, so they are not counted
    ''' as pending.
    ''' </summary>
    Public Sub marcar_parte_conformado(parte As Integer, asunto_conformar As Integer)
        Dim conexion As New Conexion
        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If

        Dim reader As MySqlDataReader
        Dim consulta As String

        consulta = "SELECT pd.id_prod_datos_parte 
FROM gstpr_prod_datos_partes_horas as pd
LEFT JOIN gstpr_prod_not as n on n.id_not=pd.id_not
LEFT JOIN asuntos as a on a.id_asunto=n.id_asunto
WHERE pd.linea_conformada IS Null AND pd.id_prod_parte = " & parte & "  AND a.id_asunto = " & asunto
        reader = conexion.consulta(consulta)
        If reader.HasRows = False Then
            reader.Close()
            conexion.cerrarConexion()

            Dim conexion2 As New Conexion
            If conexion2.isOpen = False Then
                conexion2.abrirConexion()
            End If

            consulta = "UPDATE gstpr_prod_partes_horas_asuntos SET conformado= '1',  cod_empleado_conforma = " & _auth_id & ", fecha_conforma= Now() WHERE id_prod_parte= " & parte & " AND id_asunto = " & asunto_conformar

            conexion2.manipuladorDatos(consulta)
            conexion2.cerrarConexion()

        End If
        reader.Close()
        conexion.cerrarConexion()

    End Sub

    Private todosExtraerDatosParte As New DataTable

    ''' <summary>
    ''' All lines of a report, with id_not returned as id_mot.
    ''' </summary>
    Private Function extraer_datos_parte(id_parte As Integer) As DataTable

        Dim conexion As New Conexion
        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If
        Dim consulta As String = "SELECT dp.cod_empleado, dp.observaciones, dp.id_subasunto, dp.id_not AS id_mot, dp.normales, dp.dato_parte
FROM gstpr_prod_datos_partes_horas AS dp 
WHERE dp.id_prod_parte = " & id_parte
        Dim adp As New MySqlDataAdapter(consulta, conexion.conexion)
        todosExtraerDatosParte.Clear()
        adp.Fill(todosExtraerDatosParte)
        conexion.cerrarConexion()
        Return todosExtraerDatosParte
    End Function

    Private todosExtraerDatosParteSoloNombres As New DataTable
    ''' <summary>
    ''' One row per employee with lines in the report.
    ''' </summary>
    Public Function extraer_datos_parte_solo_nombres(id_parte As Integer) As DataTable

        Dim conexion As New Conexion
        If conexion.isOpen = False Then
            conexion.abrirConexion()
        End If
        Dim consulta As String = "SELECT dp.cod_empleado FROM gstpr_prod_datos_partes_horas AS dp 
WHERE dp.id_prod_parte = " & id_parte & " GROUP BY dp.cod_empleado ORDER BY id_prod_datos_parte"
        Dim adp As New MySqlDataAdapter(consulta, conexion.conexion)
        todosExtraerDatosParteSoloNombres.Clear()
        adp.Fill(todosExtraerDatosParteSoloNombres)
        conexion.cerrarConexion()
        Return todosExtraerDatosParteSoloNombres
    End Function

    ''''''''''''''''''''''''consultar horas empleado por id_not

    Public Function GetConsutaHorasEmpleado(id_not As Integer) As DataTable

    End Function

    Private nombre_panel As String

    ''' <summary>
    ''' Copies a grid into a new, visible Excel workbook through Office interop. Row 1 holds the
    ''' column Names rather than the header texts. Grid row i goes to sheet row i + 2 because Excel
    ''' cells are 1-based, and hidden columns are exported too. Any exception shows a message and
    ''' returns False.
    ''' </summary>
    Function GridAExcel(ByVal midatagridview As System.Windows.Forms.DataGridView) As Boolean


        Dim app As Microsoft.Office.Interop.Excel.Application = Nothing
        Dim libros_trabajo As Microsoft.Office.Interop.Excel.Workbooks = Nothing
        Dim libro_trabajo As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim hoja_trabajo As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim hoja_trabajo2 As Microsoft.Office.Interop.Excel.Worksheet = Nothing

        Try
            app = New Microsoft.Office.Interop.Excel.Application()
            app.Visible = True
            app.DisplayAlerts = False

            libros_trabajo = app.Workbooks
            libro_trabajo = libros_trabajo.Add()

            ' Waits five seconds after creating the workbook before using its first sheet.
            System.Threading.Thread.Sleep(5000)
            ' The first sheet is fetched by position, so its localized name does not matter.
            hoja_trabajo = CType(libro_trabajo.Sheets(1), Microsoft.Office.Interop.Excel.Worksheet)

            Dim iColumnas As Integer
            Dim iFila As Integer
            Dim j As Integer
            Dim i As Integer

            iColumnas = midatagridview.ColumnCount
            ' RowCount includes the uncommitted new row when the grid allows adding rows, and that
            ' row ends up as an empty sheet line.
            iFila = midatagridview.RowCount

            For j = 1 To iColumnas

                hoja_trabajo.Cells(1, j) = midatagridview.Columns(j - 1).Name.ToString
            Next j

            For i = 0 To iFila - 1
                For j = 0 To iColumnas - 1

                    hoja_trabajo.Cells(i + 2, j + 1) = midatagridview.Rows(i).Cells(j).Value
                Next

            Next

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error al exportar a Excel")
            Return False
        End Try

        Return True

    End Function

End Class
