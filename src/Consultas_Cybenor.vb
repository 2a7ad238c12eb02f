' Loads lookup lists and pending work reports from a MySQL database into DataTable fields, and
' builds and manages the button, textbox, label and combo grids on the Cybenor form's
' TableLayoutPanels. Each Get method opens its own Conexion, clears and refills one cached table
' field, closes the connection and returns that same table instance. Buttons made by añadir_panel
' send their clicks to btt_click. btt_click queries the selected report, empties and shrinks the
' grids, and refills employee rows and subasunto/NOT columns. Control names pack their data, the
' grid name, a type tag, the column and the row, joined with underscores. A KeyDown handler stores
' the last key so the grid click handlers can choose between opening a Cybenor panel and toggling
' a highlight colour.
Imports System.Drawing.Text
Imports System.Net.Mime.MediaTypeNames
Imports DataGridViewAutoFilter
Imports MySqlConnector

Public Class Consultas_Cybenor
    Public _auth_id As String
    Public _permisos As ArrayList
    Public asunto As Integer
    Public id_cliente As Integer
    Public id_obra_generica As Integer

    ''' <summary>
    ''' Every argument arrives as a string and is converted with CInt, so a non-numeric asunto,
    ''' client or obra value throws at construction.
    ''' </summary>
    Sub New(asunto As String, _auth_id As String, id_cliente As String, obra_generica As String)


        Me.asunto = CInt(asunto)
        Me._auth_id = _auth_id
        Me.id_cliente = CInt(id_cliente)
        Me.id_obra_generica = CInt(obra_generica)

    End Sub
    ''' <summary>
    ''' Each query keeps one table here and returns that same object, so calling the method again
    ''' clears the rows any caller still holds from the previous call.
    ''' </summary>
    Private PartesPendientes As New DataTable
    Private DesglosePartesPendientes As New DataTable
    Private todossubasuntos As New DataTable
    Private todosnot As New DataTable
    Private todosempleados As New DataTable
    Private TodosAsuntos As New DataTable
    Private todostipoImproductivos As New DataTable
    Private todosIncidencias As New DataTable
    Private todosTNP As New DataTable
    ''' <summary>
    ''' Holds the KeyValue of the last key pressed on a grid button; the click handlers reset it to
    ''' 0 only after acting on it.
    ''' </summary>
    Private tecla_pulsada As Integer = 0
    ''' <summary>
    ''' Each employee is joined to the contract with the latest f_alta. Employees whose contract has
    ''' no f_baja, or ended within the last 90 days, are kept. Employees with no contract row at all
    ''' also pass, because the LEFT JOIN leaves f_baja NULL. The display name takes the form
    ''' apellidos, nombre_cod_empleado.
    ''' </summary>
    Public Function GetEmpleados() As DataTable 'funcion que devuelve la lista de los empleados.
        Dim conn As New Conexion : Dim sql As String
        If conn.isOpen = False Then conn.abrirConexion()


        sql = "SELECT concat(e.apellidos, ', ', e.nombre, '_', e.cod_empleado) AS nombre, e.cod_empleado as codigo FROM empleados as e
LEFT JOIN historico_contratos as hc on hc.cod_empleado=e.cod_empleado AND hc.f_alta = (SELECT max(hc2.f_alta) FROM historico_contratos as hc2 WHERE hc2.cod_empleado = e.cod_empleado)
WHERE hc.f_baja IS NULL or hc.f_baja >DATE_SUB(now(),INTERVAL 90 DAY) ORDER BY nombre"

        Dim dta As New MySqlDataAdapter(sql, conn.conexion)
        ' Clearing before Fill stops rows from piling up in the reused table when the method is
        ' called more than once.
        todosempleados.Clear()
        dta.Fill(todosempleados)
        conn.cerrarConexion()
        Return todosempleados

    End Function
    ''' <summary>
    ''' Columns are aliased nombre and codigo to match the DisplayMember and ValueMember that
    ''' añadir_combobox_TLP binds; the other lookup queries follow the same convention.
    ''' </summary>
    Public Function GetSubasunto(ByVal id_asunto As Integer) As DataTable 'funcion que devuelve la lista de los subasunto del asunto selecionado.
        Dim c As New Conexion()
        If c.isOpen = False Then c.abrirConexion()


        Dim sql As String = "SELECT nombre_subasunto AS nombre, id_subasunto AS codigo FROM subasuntos WHERE id_asunto= " & id_asunto.ToString()
        Dim dta As New MySqlDataAdapter(sql, c.conexion)
        todossubasuntos.Clear()
        dta.Fill(todossubasuntos)
        c.cerrarConexion()
        Return todossubasuntos

    End Function
    Public Function GetNot(ByVal id_asunto As Integer) As DataTable 'funcion que devuelve la lista de las NOT del asunto selecionado.
        Dim c As New Conexion()
        If c.isOpen = False Then c.abrirConexion()


        ' Rows with a fecha_eliminacion are treated as deleted and left out, and the newest NOT id
        ' comes first.
        Dim sql As String = "SELECT n.id_not as codigo, n.n_ot as nombre FROM gstpr_prod_not AS n 
WHERE n.fecha_eliminacion IS NULL AND n.id_asunto = " & id_asunto.ToString() & " ORDER BY n.id_not desc"
        Dim dta As New MySqlDataAdapter(sql, c.conexion)
        todosnot.Clear()
        dta.Fill(todosnot)
        c.cerrarConexion()
        Return todosnot

    End Function
    Public Function GetAsuntos() As DataTable 'funcion que devuelve la lista de asuntos abiertos para insertar esfuerzo
        Dim c As New Conexion()
        If c.isOpen = False Then c.abrirConexion()


        ' An asunto is listed only when its estado_asunto_libro is one of the three states named
        ' in the query.
        Dim sql As String = "SELECT asunto AS nombre, id_asunto AS codigo FROM asuntos WHERE 
estado_asunto_libro ='Abierto' or estado_asunto_libro ='Gastos Delegación' or estado_asunto_libro='Gastos Generales'"
        Dim dta As New MySqlDataAdapter(sql, c.conexion)
        TodosAsuntos.Clear()
        dta.Fill(TodosAsuntos)
        c.cerrarConexion()
        Return TodosAsuntos
    End Function
    Public Function GetImproductivo() As DataTable 'funcion que devuelve la lista de codigos improductivos del cliente
        Dim c As New Conexion()
        If c.isOpen = False Then c.abrirConexion()


        ' Filters by the id_cliente field set in the constructor, not by a parameter.
        Dim sql As String = "SELECT id_cod_improductivo as codigo, definicion as nombre FROM gstpr_prod_codigo_improductivo WHERE id_cliente= " & id_cliente.ToString
        Dim dta As New MySqlDataAdapter(sql, c.conexion)
        todostipoImproductivos.Clear()
        dta.Fill(todostipoImproductivos)
        c.cerrarConexion()
        Return todostipoImproductivos
    End Function
    Public Function Getincidencias() As DataTable 'funcion que devuelve la lista de tipos de hora de incidencia
        Dim c As New Conexion()
        If c.isOpen = False Then c.abrirConexion()


        ' Only hour types with an id above 6 are returned.
        Dim sql As String = "SELECT id_tipo_hora as codigo, tipo_hora as nombre FROM gstpr_prod_tipo_hora WHERE id_tipo_hora > 6 "
        Dim dta As New MySqlDataAdapter(sql, c.conexion)
        todosIncidencias.Clear()
        dta.Fill(todosIncidencias)
        c.cerrarConexion()
        Return todosIncidencias
    End Function
    Public Function GetTNP(ByVal id_not As Integer) As DataTable 'funcion que devuelve la lista de valoraciones de la NOT
        Dim c As New Conexion()
        If c.isOpen = False Then c.abrirConexion()


        Dim sql As String = "SELECT nombre AS nombre, id_valoracion AS codigo 
FROM gstpr_prod_valoraciones WHERE fecha_eliminacion IS NULL AND id_not= " & id_not.ToString & ""
        Dim dta As New MySqlDataAdapter(sql, c.conexion)
        todosTNP.Clear()
        dta.Fill(todosTNP)
        c.cerrarConexion()
        Return todosTNP
    End Function
    Public Function GetPartesPendientes(id_empleado As Integer) As DataTable 'funcion que devuelve la lista de los partes que quedan pendientes para un empleado.
        Dim c As New Conexion()
        If c.isOpen = False Then c.abrirConexion()

        ' Lists the reports that the given employee has to confirm, oldest fecha first. If the
        ' responsible employee has no match, the LEFT JOIN keeps the report, but MySQL's CONCAT
        ' returns NULL for its name.
        Dim sql As String = "SELECT p.id_prod_parte as codigo, p.responsable, CONCAT(p.fecha, '_', e.nombre_completo) as nombre FROM gstpr_prod_partes_horas as p 
LEFT JOIN empleados as e on e.cod_empleado = p.responsable 
WHERE p.empleado_conforma = " & id_empleado & " ORDER BY p.fecha"
        Dim dta As New MySqlDataAdapter(sql, c.conexion)
        PartesPendientes.Clear()
        dta.Fill(PartesPendientes)
        c.cerrarConexion()
        Return PartesPendientes
    End Function
    Public Function GetDesglosePartePendiente(ByVal id_parte As Integer, ByVal consulta As String) As DataTable 'funcion que devuelve el desglose del parte selecionado.
        ' A non-empty consulta becomes a GROUP BY after the WHERE clause; an empty one returns
        ' every detail line of the report. btt_click passes d.cod_empleado to get one row per
        ' employee, and d.id_subasunto, d.id_not to get one row per subasunto/NOT pair.
        If consulta <> "" Then
            consulta = " GROUP BY " & consulta
        End If
        Dim c As New Conexion()
        If c.isOpen = False Then c.abrirConexion()

        Dim sql As String = "SELECT d.cod_empleado, d.id_subasunto, d.id_not, d.id_tipo_hora, d.normales, e.nombre_completo, CONCAT(a.asunto, '-', s.subasunto) as subasunto, n.not_nueva 
FROM gstpr_prod_datos_partes_horas as d 
LEFT JOIN empleados as e on e.cod_empleado=d.cod_empleado
LEFT JOIN subasuntos as s on s.id_subasunto = d.id_subasunto
LEFT JOIN asuntos as a on a.id_asunto = s.id_asunto
LEFT JOIN gstpr_prod_not as n on n.id_not = d.id_not 
WHERE d.id_prod_parte = " & id_parte & consulta

        Dim dta As New MySqlDataAdapter(sql, c.conexion)
        DesglosePartesPendientes.Clear()
        dta.Fill(DesglosePartesPendientes)
        c.cerrarConexion()
        Return DesglosePartesPendientes
    End Function
    Public Function añadir_panel(ByVal nombre_panel As String, ByVal cuenta As Integer, ByVal nombre_boton As String, ByVal spt_p As SplitterPanel)  'se le pasa el contador de paneles y la posicion donde añadir, crea el panel y lo añade.
        ' Panels stack 34 px apart below a 4 px margin; for example, cuenta 3 places the panel at
        ' y = 4 + 102 = 106.
        Dim posicion_y As Integer = 4 + (cuenta * 34)
        Dim new_pnl As New Panel
        With new_pnl 'se configura el panel
            ' btt_click later reads this name through sender.Parent.Name and converts it to the
            ' report id, so nombre_panel must be the numeric id_prod_parte.
            .Name = nombre_panel
            .Height = 34
            .Width = 260
            .BackColor = Color.Transparent
            .Location = New Point(4, posicion_y)
        End With
        spt_p.Controls.Add(new_pnl)
        añadir_boton_panel(nombre_boton, new_pnl)
    End Function
    Public Function añadir_boton_panel(ByVal boton As String, ByVal panel As Panel)
        Dim new_btn As New Button
        'Pon las configuraciones a el boton
        With new_btn
            .Name = boton
            .Dock = DockStyle.Fill
            .Font = New Font(.Font, FontStyle.Bold)
            .ForeColor = Color.Black
            .Text = boton
        End With
        ' The button fills its panel, so clicking anywhere on the row runs btt_click for that
        ' panel's report.
        AddHandler new_btn.Click, AddressOf btt_click
        panel.Controls.Add(new_btn)
    End Function
    Private Sub btt_click(ByVal sender As Button, ByVal e As EventArgs)

        ' The parent panel's name is converted implicitly to the Integer id_parte.
        Dim tabla As DataTable = GetDesglosePartePendiente(sender.Parent.Name, "d.cod_empleado")
        ' Disposing before Clear releases the old controls' window handles; Clear alone would only
        ' detach them.
        liberar_controles(Cybenor.TLP_nombres)
        liberar_controles(Cybenor.TLP_observaciones)
        Cybenor.TLP_nombres.Controls.Clear()
        Cybenor.TLP_observaciones.Controls.Clear()
        ' The three grids go back to their base row count before refilling, so a shorter report
        ' does not leave empty extra rows behind.
        eliminar_fila_empleado(Cybenor.TLP_nombres)
        eliminar_fila_empleado(Cybenor.TLP_observaciones)
        eliminar_fila_empleado(Cybenor.TLP_horas)
        Dim i As Integer = 0
        Dim n As Integer
        Dim o As Integer
        Dim nom As Integer
        ' Rows 0 to 11 reuse the base grid rows. From the 13th employee on, a row is added and its
        ' index is taken from añadir_fila_empleado. That index equals the number of buttons
        ' already in TLP_nombres, one per filled row. For example, the 13th employee finds 12
        ' buttons and goes to row 12.
        For Each row As Object In tabla.Rows
            If i <= 11 Then
                n = i
                o = i
                nom = i
                i = i + 1
            Else
                n = añadir_fila_empleado(Cybenor.TLP_nombres)
                o = añadir_fila_empleado(Cybenor.TLP_horas)
                añadir_fila_empleado(Cybenor.TLP_observaciones)
                nom = n
            End If
            ' Each employee gets a name button in column 0, two textboxes in columns 1 and 2, and
            ' an observations textbox in the matching row of TLP_observaciones.
            añadir_button_TLP_nombres(row("cod_empleado"), row("nombre_completo"), "#", "#", Cybenor.TLP_nombres, 0, n)
            añadir_textbox_TLP(row("cod_empleado"), row("nombre_completo"), "#", "#", Cybenor.TLP_nombres, 1, n)
            añadir_textbox_TLP(row("cod_empleado"), row("nombre_completo"), "#", "#", Cybenor.TLP_nombres, 2, n) ' NORMALES
            añadir_textbox_TLP(row("cod_empleado"), row("nombre_completo"), "#", "#", Cybenor.TLP_observaciones, 0, nom)
        Next

        Dim subasunto As DataTable = GetDesglosePartePendiente(sender.Parent.Name, "d.id_subasunto, d.id_not")
        liberar_controles(Cybenor.TLP_subasuntos)
        Cybenor.TLP_subasuntos.Controls.Clear()
        eliminar_columna_subasunto(Cybenor.TLP_subasuntos)
        Dim j As Integer = 0
        Dim colum As Integer
        ' The first 11 subasunto/NOT pairs use the base columns 0 to 10; later pairs get a new
        ' column whose index is the previous ColumnCount.
        For Each row As Object In subasunto.Rows
            If j <= 10 Then
                colum = j
                j = j + 1
            Else
                colum = añadir_columna_subasunto(Cybenor.TLP_subasuntos)
            End If
            ' Row 0 shows the subasunto because id_not is "#"; row 1 passes not_nueva as id_not,
            ' so it shows the NOT instead.
            añadir_button_TLP_subasuntos("#", "#", row("subasunto"), "#", Cybenor.TLP_subasuntos, colum, 0)
            añadir_button_TLP_subasuntos("#", "#", "#", row("not_nueva"), Cybenor.TLP_subasuntos, colum, 1)
        Next

    End Sub


    Private Sub liberar_controles(ByVal tlp As TableLayoutPanel)
        ' The loop runs backwards because disposing a control removes it from the collection and
        ' shifts later indices; a forward loop would skip every other control.
        For k As Integer = tlp.Controls.Count - 1 To 0 Step -1
            tlp.Controls(k).Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Returns the number of buttons present before growing, which is the index of the row just
    ''' added. For example, 12 buttons gives a return of 12 while RowCount goes from 12 to 13 and
    ''' the height grows by 45 px.
    ''' </summary>
    Public Function añadir_fila_empleado(ByVal tlp As TableLayoutPanel) As Integer
        Dim i As Integer = 0
        For Each ctrl As Control In tlp.Controls
            If TypeOf ctrl Is Button Then
                Dim btn As Button = CType(ctrl, Button)
                i = i + 1
            End If
        Next
        If i >= 0 Then ' no da fallos de la focha solo con el total
            tlp.Height = tlp.Height + 45
            tlp.RowCount = tlp.RowCount + 1
            tlp.RowStyles.Add(New RowStyle(SizeType.Absolute, 45))
        End If
        añadir_fila_empleado = i
    End Function
    ''' <summary>
    ''' Drops every row style, then removes rows down to 12 and takes 45 px of height off for each
    ''' one. For example, 15 rows become 12 and the panel is 135 px shorter. The return value is
    ''' always 10, and btt_click ignores it.
    ''' </summary>
    Public Function eliminar_fila_empleado(ByVal tlp As TableLayoutPanel) As Integer
        tlp.RowStyles.Clear()

        tlp.AutoScroll = False 'se desactiva el autoscroll para eliminar sin activar una salve automatica

        While tlp.RowCount > 12
            tlp.RowCount = tlp.RowCount - 1
            tlp.Height = tlp.Height - 45
            If tlp.RowStyles.Count > tlp.RowCount Then tlp.RowStyles.RemoveAt(tlp.RowCount)
        End While
        tlp.AutoScroll = True
        eliminar_fila_empleado = 10
    End Function

    'hay una funcion para añadir columnas en la tlp de los subasuntos
    Public Function añadir_columna_subasunto(ByVal tlp As TableLayoutPanel) As Integer
        Dim aux As Integer = tlp.ColumnCount
        tlp.Width = tlp.Width + 87.4
        tlp.ColumnCount = tlp.ColumnCount + 1
        tlp.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 87.4))
        añadir_columna_subasunto = aux
    End Function
    ''' <summary>
    ''' Mirrors eliminar_fila_empleado for columns: clears the styles, trims to 11 columns and
    ''' narrows the grid by 87.4 each step, rounded back to an Integer. Like it, this always returns
    ''' 10.
    ''' </summary>
    Public Function eliminar_columna_subasunto(ByVal tlp As TableLayoutPanel) As Integer
        tlp.ColumnStyles.Clear()

        tlp.AutoScroll = False 'se desactiva el autoscroll para eliminar sin activar una salve automatica

        While tlp.ColumnCount > 11
            tlp.ColumnCount = tlp.ColumnCount - 1
            tlp.Width = tlp.Width - 87.4
            If tlp.ColumnStyles.Count > tlp.ColumnCount Then tlp.ColumnStyles.RemoveAt(tlp.ColumnCount)
        End While
        tlp.AutoScroll = True
        eliminar_columna_subasunto = 10
    End Function

    ''' <summary>
    ''' The panel name carries the same underscore-joined fields as the other grid controls, with a
    ''' _PNL_ tag.
    ''' </summary>
    Public Function añadir_panel_TLP(ByVal id_empleado As String, ByVal nombre As String, ByVal id_subasunto As String, ByVal id_not As String, ByVal tlp As TableLayoutPanel, ByVal columna As Integer, ByVal fila As Integer) 'añade un nuevo panel en un tlp.
        Dim tlp_name As String = tlp.Name.ToString
        Dim new_pnl As New Panel
        With new_pnl 'se configura el panel
            .Name = id_empleado & "_" & id_subasunto & "_" & id_not & "_" & tlp_name & "_PNL_" & columna & "_" & fila
            .Dock = DockStyle.Fill
        End With

        tlp.Controls.Add(new_pnl, columna, fila)
    End Function
    ''' <summary>
    ''' Returns "#" when the cell is empty; the cell is expected to hold a Button or nothing.
    ''' </summary>
    Public Function obtener_nombre_objeto_tlp(ByVal tlp As TableLayoutPanel, ByVal columna As Integer, ByVal fila As Integer) As String 'coge un objeto dentro de un tlp.
        Dim nombre As String = "#"
        Dim btt As Button = tlp.GetControlFromPosition(columna, fila)
        If Not IsNothing(btt) Then
            nombre = btt.Name
        End If
        obtener_nombre_objeto_tlp = nombre
    End Function
    ''' <summary>
    ''' Clicks go to btt_click4 and keys to tecla. Cybenor.btn_nuevo_empleado is overwritten on each
    ''' call, so after a fill loop it refers to the last button created.
    ''' </summary>
    Public Function añadir_button_TLP_nombres(ByVal empleado As String, ByVal nombre As String, ByVal id_subasunto As String, ByVal id_not As String, ByVal tlp As TableLayoutPanel, ByVal columna As Integer, ByVal fila As Integer) 'añade un nuevo boton para añadir un nuevo empleado.
        Dim tlp_name As String = tlp.Name.ToString
        Dim new_btt As New Button
        With new_btt 'se configura el boton
            .Name = empleado & "_" & nombre & "_" & id_subasunto & "_" & id_not & "_" & tlp_name & "_BTT_" & columna & "_" & fila
            .Dock = DockStyle.Fill
            .Text = nombre
        End With
        AddHandler new_btt.Click, AddressOf btt_click4
        AddHandler new_btt.KeyDown, AddressOf tecla
        Cybenor.btn_nuevo_empleado = new_btt
        tlp.Controls.Add(new_btt, columna, fila)
    End Function
    Public Function añadir_label_TLP(ByVal empleado As String, ByVal nombre As String, ByVal id_subasunto As String, ByVal id_not As String, ByVal tlp As TableLayoutPanel, ByVal columna As Integer, ByVal fila As Integer) 'añade una nueva etiqueta en un tlp.
        Dim tlp_name As String = tlp.Name.ToString
        Dim new_lbl As New Label
        With new_lbl 'se configura la etiqueta
            ' Unlike the other builders, the name leaves out nombre and uses the _BTT_ tag.
            .Name = empleado & "_" & id_subasunto & "_" & id_not & "_" & tlp_name & "_BTT_" & columna & "_" & fila
            .Dock = DockStyle.Fill
            .Text = nombre
        End With

        tlp.Controls.Add(new_lbl, columna, fila)
    End Function
    Public Function añadir_button_TLP_subasuntos(ByVal empleado As String, ByVal nombre As String, ByVal id_subasunto As String, ByVal id_not As String, ByVal tlp As TableLayoutPanel, ByVal columna As Integer, ByVal fila As Integer) 'añade un nuevo boton en un tlp para añadir un subasunto.
        Dim tlp_name As String = tlp.Name.ToString
        Dim new_btt As New Button
        With new_btt 'se configura el Button
            .Name = empleado & "_" & nombre & "_" & id_subasunto & "_" & id_not & "_" & tlp_name & "_BTT_" & columna & "_" & fila
            .Dock = DockStyle.Fill
            ' When id_not is "#", the button shows the subasunto text; otherwise it shows the NOT.
            If id_not = "#" Then
                .Text = id_subasunto
            Else
                .Text = id_not
            End If

        End With
        AddHandler new_btt.Click, AddressOf btt_click3
        AddHandler new_btt.KeyDown, AddressOf tecla
        Cybenor.btn_nuevo_subasunto_tipo = new_btt
        tlp.Controls.Add(new_btt, columna, fila)
    End Function
    Public Function añadir_textbox_TLP(ByVal empleado As String, ByVal nombre As String, ByVal id_subasunto As String, ByVal id_not As String, ByVal tlp As TableLayoutPanel, ByVal columna As Integer, ByVal fila As Integer) 'añade un nuevo textbox a un tlp.
        Dim tlp_name As String = tlp.Name.ToString
        Dim new_txtbx As New TextBox
        With new_txtbx 'se configura el texto
            .Name = empleado & "_" & nombre & "_" & id_subasunto & "_" & id_not & "_" & tlp_name & "_TB_" & columna & "_" & fila
            .Dock = DockStyle.Fill
            .Multiline = True
            .Text = ""
        End With
        ' Cybenor.tb_nuevo_empleado_Tipo ends up pointing at the last textbox created.
        Cybenor.tb_nuevo_empleado_Tipo = new_txtbx
        tlp.Controls.Add(new_txtbx, columna, fila)
    End Function
    Public Function añadir_combobox_TLP(ByVal empleado As String, ByVal nombre As String, ByVal id_subasunto As String, ByVal id_not As String, ByVal tlp As TableLayoutPanel, ByVal columna As Integer, ByVal fila As Integer, ByVal dt As DataTable) 'añade un nuevo combo box con los datos que se pasen.
        Dim aux As New DataTable
        Dim tlp_name As String = tlp.Name.ToString
        aux.TableName = empleado & "_" & nombre & "_" & id_subasunto & "_" & id_not & "_" & tlp_name & "_CB_" & columna & "_" & fila
        ' Each combo binds to its own copy of dt. The Get methods return shared tables that are
        ' cleared on their next call, so binding dt directly would empty or change every combo
        ' built from it. dt must have nombre and codigo columns.
        aux = dt.Copy
        Dim new_cbx As New ComboBox
        With new_cbx 'se configura el combo box
            .Name = empleado & "_" & nombre & "_" & id_subasunto & "_" & id_not & "_" & tlp_name & "_CB_" & columna & "_" & fila
            .Dock = DockStyle.Fill
            .DataSource = aux
            .DisplayMember = "nombre"
            .ValueMember = "codigo"
        End With
        tlp.Controls.Add(new_cbx, columna, fila)
    End Function

    Private Sub btt_click2(ByVal sender As Button, ByVal e As EventArgs)

    End Sub

    Private Sub tecla(sender As Object, e As KeyEventArgs)
        ' Any key is stored, but only the value 16 changes what the click handlers do.
        tecla_pulsada = e.KeyValue
    End Sub
    ''' <summary>
    ''' A click right after the key checked below shows Panel1 in front. Any other click hides
    ''' Panel1 and toggles the button between the default control colour and LightCoral. A button
    ''' with any other colour is left as it is.
    ''' </summary>
    Private Sub btt_click3(ByVal sender As Button, ByVal e As EventArgs)

        If tecla_pulsada = 16 Then 'Se comprueba si el evento finalizado de tecla es el shift
            tecla_pulsada = 0
            Cybenor.Panel1.Visible = True
            Cybenor.Panel1.BringToFront()
        Else
            Cybenor.Panel1.Visible = False


            If sender.BackColor = SystemColors.Control Then
                sender.BackColor = Color.LightCoral
                sender.ForeColor = SystemColors.ControlText
            Else
                If sender.BackColor = Color.LightCoral Then
                    sender.BackColor = SystemColors.Control
                    sender.ForeColor = SystemColors.ControlText
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Works like btt_click3 but for employee buttons. The special click shows Panel3, records the
    ''' clicked button and opcion 1 on Cybenor, then calls ver_panel_empleados. A normal click hides
    ''' Panel3 and toggles DeepSkyBlue.
    ''' </summary>
    Private Sub btt_click4(ByVal sender As Button, ByVal e As EventArgs)

        If tecla_pulsada = 16 Then 'Se comprueba si el evento finalizado de tecla es el shift
            tecla_pulsada = 0
            Cybenor.Panel3.Visible = True
            Cybenor.Panel3.BringToFront()
            Cybenor.btn_nuevo_empleado = sender
            Cybenor.opcion = 1
            Cybenor.ver_panel_empleados()
        Else
            Cybenor.Panel3.Visible = False


            If sender.BackColor = SystemColors.Control Then
                sender.BackColor = Color.DeepSkyBlue
                sender.ForeColor = SystemColors.ControlText
            Else
                If sender.BackColor = Color.DeepSkyBlue Then
                    sender.BackColor = SystemColors.Control
                    sender.ForeColor = SystemColors.ControlText
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Builds the same name pattern as añadir_button_TLP_nombres, so a renamed button still splits
    ''' into the same fields; the new name is also returned.
    ''' </summary>
    Public Function cambiar_nombre_button(ByVal btn As Button, ByVal empleado As String, ByVal nombre As String, ByVal id_subasunto As String, ByVal id_not As String, ByVal tlp As TableLayoutPanel, ByVal columna As Integer, ByVal fila As Integer) As String ' recibe un boton cualquiera y te devuelve su nuevo nombre.
        Dim tlp_name As String = tlp.Name.ToString
        btn.Name = empleado & "_" & nombre & "_" & id_subasunto & "_" & id_not & "_" & tlp_name & "_BTT_" & columna & "_" & fila
        Dim name As String = btn.Name
        Return name
    End Function
    ''' <summary>
    ''' Same pattern as añadir_textbox_TLP with the _TB_ tag, applied to the textbox and returned.
    ''' </summary>
    Public Function cambiar_nombre_textbox(ByVal tb As TextBox, ByVal empleado As String, ByVal nombre As String, ByVal id_subasunto As String, ByVal id_not As String, ByVal tlp As TableLayoutPanel, ByVal columna As Integer, ByVal fila As Integer) As String 'devuelve el nombre para un textbox que se pone en un tlp.
        Dim tlp_name As String = tlp.Name.ToString
        tb.Name = empleado & "_" & nombre & "_" & id_subasunto & "_" & id_not & "_" & tlp_name & "_TB_" & columna & "_" & fila
        Dim name As String = tb.Name
        Return name
    End Function
    ''' <summary>
    ''' Swaps 1 and 0; any other value comes back unchanged, so 5 returns 5.
    ''' </summary>
    Public Function valor_varible(ByVal valor As Integer)
        If valor = 1 Then
            valor = 0
        Else
            If valor = 0 Then
                valor = 1
            End If
        End If
        valor_varible = valor
    End Function
End Class
