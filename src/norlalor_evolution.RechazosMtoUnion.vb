' Handles the buttons and text boxes of a form that settles weld test rejections and attaches
' material records to a union, writing through InsertNorlalorWeldingBook and reading through
' ConsultasNorlalorWeldingBook. Each handler builds its SQL by concatenating ids taken from
' control tags, grid cells or earlier queries. Rows are never deleted: a row is retired by setting
' f_eliminar to Now() and e_eliminar to the signed-in id, and most reads filter on f_eliminar IS
' NULL. The three rejection handlers expect a button Tag shaped "idRechazo_idUnion_idRequerido".
' After a handler acts, it disables the sibling buttons of the same group, so each rejection is
' settled once.
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports System.Drawing.Printing
Imports AxAcroPDFLib
Imports Renci.SshNet
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports DataGridViewAutoFilter
Imports System.DirectoryServices.AccountManagement
Imports System.Security.Principal
Imports System.Security.AccessControl
Imports System.DirectoryServices
Imports System.Windows
Imports MySql.Data

Partial Public Class norlalor_evolution
    Inherits System.Windows.Forms.Form

#Region "rechazo"
    ''' <summary>
    ''' Accepts the rejection. It writes resultado 1 and retires the rejection row in the same
    ''' update, so later live reads will not find it.
    ''' </summary>
    Public Sub rechazo_a(sender As Button, e As EventArgs)
        Dim objeto As Button = sender
        Dim conectar As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)

        ' Index 0 is the rejection id, index 1 the union id and index 2 the required test id. For
        ' example, the Tag "45_12_7" gives id_end_rechazo 45, union 12 and required test 7. This
        ' handler uses only index 0.
        Dim id_end_rechazo() As String = objeto.Tag.ToString.Split("_")

        conectar.ejecutar_update("UPDATE gstpr_wm_end_rechazos " &
                                 "SET " &
                                 "resultado = 1, " &
                                 "f_eliminar = Now(), " &
                                 "e_eliminar = " & _auth_id & " " &
                                 "WHERE f_eliminar IS NULL AND id_end_rechazo = " & id_end_rechazo(0) & ";")

        ' The group key is the button name from its first "_" to the end. For example, "btA_45"
        ' gives "_45", so every button in the same parent whose name contains "_45" is disabled,
        ' including the clicked one. The name must contain "_", because IndexOf returns -1
        ' otherwise and Substring then throws.
        For Each c As Control In ObtenerControles(Of Button)(objeto.Parent)
            If TypeOf (c) Is Button And c.Name.Contains(objeto.Name.Substring(objeto.Name.IndexOf("_"), objeto.Name.Length - objeto.Name.IndexOf("_"))) Then
                Dim btn As Button = c
                btn.Enabled = False
                ' Only the clicked button turns green. It is set again on each match, which gives
                ' the same result as setting it once.
                objeto.BackColor = Color.PaleGreen
            End If
        Next

    End Sub

    ''' <summary>
    ''' Rejects the union. The rejection row keeps resultado 0 and stays live, while the union's
    ''' production data and the required test (both its state row and the row itself) are retired. A
    ''' new state is then added for the union.
    ''' </summary>
    Public Sub rechazo_na(sender As Button, e As EventArgs)
        Dim objeto As Button = sender
        Dim conectar As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim rechazada As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)

        Dim id_end_rechazo() As String = objeto.Tag.ToString.Split("_")

        conectar.ejecutar_update("UPDATE gstpr_wm_end_rechazos " &
                                 "SET " &
                                 "resultado = 0 " &
                                 "WHERE f_eliminar IS NULL AND id_end_rechazo = " & id_end_rechazo(0) & ";")

        ' Uses index 1 of the Tag, the union id, to retire the union's live production row.
        conectar.ejecutar_update("UPDATE gstpr_wm_datos_produccion_union " &
                                 "SET f_eliminar = Now(), e_eliminar = " & _auth_id & " " &
                                 "WHERE f_eliminar IS NULL AND id_union = " & id_end_rechazo(1) & ";")

        ' Both this update and the next use index 2, the required test id. The state row is
        ' retired before the required row it belongs to.
        conectar.ejecutar_update("UPDATE gstpr_wm_datos_estados_end_requerido SET f_eliminar = Now(), e_eliminar = " & _auth_id & " " &
                                 "WHERE f_eliminar IS NULL AND id_end_requerido = " & id_end_rechazo(2) & ";")


        conectar.ejecutar_update("UPDATE gstpr_wm_end_requeridos " & _
                                 "SET f_eliminar = Now(), e_eliminar = " & _auth_id & " " & _
                                 "WHERE f_eliminar IS NULL AND id_end_requerido = " & id_end_rechazo(2) & ";")

        ' The union id is passed as the string from the Tag, and the other arguments are fixed
        ' values.
        conectar.wm_anadir_estado(3, id_end_rechazo(1), -1, 1, 5, -1)

        For Each c As Control In ObtenerControles(Of Button)(objeto.Parent)
            If TypeOf (c) Is Button And c.Name.Contains(objeto.Name.Substring(objeto.Name.IndexOf("_"), objeto.Name.Length - objeto.Name.IndexOf("_"))) Then
                Dim btn As Button = c
                btn.Enabled = False
                objeto.BackColor = Color.PaleGreen
            End If
        Next
    End Sub

    ''' <summary>
    ''' Orders a repeat test. The rejection keeps resultado 2, and a new required row is created for
    ''' the union with the same test type whose live result is 0. A secondary state is then attached
    ''' to that new row.
    ''' </summary>
    Public Sub rechazo_rf(sender As Button, e As EventArgs)

        Dim objeto As Button = sender
        Dim consultas As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim conectar As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)

        Dim id_end_rechazo() As String = objeto.Tag.ToString.Split("_")

        ' Takes the id_end of the live result 0 for this union. Integer.Parse throws if no number
        ' comes back, and that happens before the resultado 2 update below is written.
        Dim id_end As Integer = Integer.Parse(consultas.consulta_string("SELECT r.id_end FROM gstpr_wm_end_requeridos as r " &
                                                          "LEFT JOIN gstpr_wm_end_resultados as rs on rs.id_end_requerido=r.id_end_requerido " &
                                                          "WHERE r.id_union = " & id_end_rechazo(1) & " AND rs.resultado = 0 AND rs.f_eliminar IS NULL", "id_end"))

        ' This update runs before the insert. If the insert fails, the rejection is already marked
        ' 2 and no new required row exists.
        conectar.ejecutar_update("UPDATE gstpr_wm_end_rechazos " &
                                 "SET " &
                                 "resultado = 2 " &
                                 "WHERE f_eliminar IS NULL AND id_end_rechazo = " & id_end_rechazo(0) & ";")

        ' The integer returned by ejecutar_insert is used as the new row's id. The next call links
        ' the secondary state to that id.
        Dim id_end_requerido As Integer = conectar.ejecutar_insert("INSERT INTO gstpr_wm_end_requeridos (id_union, id_end, f_crear, e_crear) " &
                                                       "VALUES (" & id_end_rechazo(1) & ", " & id_end & ", Now(), " & _auth_id & ");", "gstpr_wm_end_requeridos")

        conectar.wm_anadir_estado_secundario(15, id_end_requerido, 2, 0)

        For Each c As Control In ObtenerControles(Of Button)(objeto.Parent)
            If TypeOf (c) Is Button And c.Name.Contains(objeto.Name.Substring(objeto.Name.IndexOf("_"), objeto.Name.Length - objeto.Name.IndexOf("_"))) Then
                Dim btn As Button = c
                btn.Enabled = False
                objeto.BackColor = Color.PaleGreen
            End If
        Next
    End Sub
#End Region

#Region "Union"
    ''' <summary>
    ''' Filters, by the text in the sender box, a combo's list and two grids. The grids are found by
    ''' walking fixed levels up the control tree. Each filter reads the table that is bound at that
    ''' moment and stores no original, so its result builds on whatever earlier calls bound.
    ''' </summary>
    Public Sub filtro_buscador_materiales(sender As TextBox, e As EventArgs)
        Dim Combo As New ComboBox
        Dim combo_DT, DT_seleccionado, DT_lista As New DataTable
        Dim splitcontainer As New SplitContainer
        Dim data_seleccionado, data_lista As New DataGridView
        Dim bs_seleccionado, bs_lista As BindingSource

        ' The last combo whose name contains "Seleccionado" wins. If none exists, Combo stays a
        ' new unbound combo, its DataSource is Nothing and the combo step is skipped.
        For Each c As Control In ObtenerControles(Of ComboBox)(sender.Parent)
            If TypeOf (c) Is ComboBox And c.Name.Contains("Seleccionado") Then
                Combo = c
            End If
        Next

        combo_DT = Combo.DataSource

        If Not IsNothing(combo_DT) Then
            Combo.DataSource = GetFiltroDatagrid(combo_DT, sender)
        End If

        ' Expects the sender's third ancestor to be a SplitContainer. Any other control type makes
        ' this assignment fail.
        splitcontainer = sender.Parent.Parent.Parent

        For Each c As Control In ObtenerControles(Of DataGridView)(splitcontainer.Panel2)
            If TypeOf (c) Is DataGridView Then
                data_seleccionado = c
            End If
        Next


        bs_seleccionado = New BindingSource

        ' The grid's DataSource must be a BindingSource wrapping a DataTable. If no grid is found,
        ' the placeholder grid has no source and the step is skipped.
        bs_seleccionado = data_seleccionado.DataSource

        If Not IsNothing(bs_seleccionado) Then
            DT_seleccionado = bs_seleccionado.DataSource

            ' Rebinds through a new BindingSource over the filtered result, so the next call
            ' unwraps this source and reads the filtered table.
            Dim bs1 As New BindingSource With {
                .DataSource = GetFiltroDatagrid(DT_seleccionado, sender)
            }

            data_seleccionado.DataSource = bs1
        End If

        Dim splitcontainer_2 As New SplitContainer
        ' The second grid is two more levels up, in the Panel2 of that outer SplitContainer. It is
        ' handled exactly like the first grid.
        splitcontainer_2 = splitcontainer.Parent.Parent

        For Each c As Control In ObtenerControles(Of DataGridView)(splitcontainer_2.Panel2)
            If TypeOf (c) Is DataGridView Then
                data_lista = c
            End If
        Next

        Dim bs2 As New BindingSource
        bs2 = data_lista.DataSource

        If Not IsNothing(bs2) Then
            DT_lista = bs2.DataSource

            Dim bs1 As New BindingSource
            bs1.DataSource = GetFiltroDatagrid(DT_lista, sender)

            data_lista.DataSource = bs1
        End If

    End Sub

    ''' <summary>
    ''' Attaches material data to one union. It checks the material choice, the single selected grid
    ''' row and the length, then adds each activated characteristic and a secondary state for the
    ''' union. Any failed check returns before anything is written.
    ''' </summary>
    Public Sub anadir_mto(sender As Button, e As EventArgs)
        Dim conectar As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim consultas As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)

        Dim id_ordenfabricacion As Integer = BT_asunto.Tag

        '-- verificamos que haya seleccionado un material --'
        For Each c As Control In ObtenerControles(Of ComboBox)(sender.Parent)
            Dim combo_material As ComboBox
            Dim id_material As Integer
            Dim descr_material As String

            ' Any combo whose name contains "Seleccionado" and whose value is missing or "0"
            ' cancels the process.
            If c.Name.Contains("Seleccionado") Then
                combo_material = c
                descr_material = combo_material.Text
                If IsNothing(combo_material.SelectedValue) OrElse combo_material.SelectedValue.ToString = "0" Then
                    MsgBox("no hay material seleccionado. Proceso cancelado")
                    Return
                Else
                    id_material = combo_material.SelectedValue
                End If
            End If

        Next

        '-- verificamos que solo tiene una union seleccionada --'

        Dim data As New DataGridView

        ' The grid used is the last DataGridView found on the selected tab page.
        For Each c As Control In ObtenerControles(Of DataGridView)(TCInicio.TabPages(TCInicio.SelectedIndex))
            If TypeOf (c) Is DataGridView Then
                data = c
            End If
        Next

        Dim id_union As Integer

        ' Anything other than exactly one selected row cancels.
        If data.SelectedRows.Count <> 1 Then
            MsgBox("Solo puede seleccionar una union. Proceso cancelado")
            Return
        End If

        ' Only one row can be selected at this point, so the loop runs once and reads that row's
        ' id_union cell.
        For Each x In data.SelectedRows
            id_union = data.Rows.Item(x.index).Cells("id_union").Value
        Next

        '--comprobamos los campos obligatorios para crear el panel--'
        Dim DT_caracteristicas_panel_union As New DataTable
        DT_caracteristicas_panel_union = consultas.GetCaracteristicas(19, "1,2,3,4,5,6")

        ' Matching buttons are collected first; the checks and the length prompt run once, and the
        ' buttons turn green with Tag 1 only after validation passes.
        Dim botones_obligatorios As New List(Of Button)
        ' The scan of the buttons does not depend on the row, so it repeats once per
        ' characteristic row. The Contains check keeps each button once. If there are no
        ' characteristic rows, no buttons are collected and the checks below are skipped.
        For Each c In DT_caracteristicas_panel_union.Rows

            For Each b In ObtenerControles(Of Button)(sender.Parent)
                If b.Text.Contains("Material_Seleccionado") Or b.Text.Contains("Longitud") Or b.Text.Contains("Pieza_entera") Then

                    Dim bt_obligatorio As Button = b
                    If Not botones_obligatorios.Contains(bt_obligatorio) Then
                        botones_obligatorios.Add(bt_obligatorio)
                    End If

                End If
            Next
        Next

        If botones_obligatorios.Count > 0 Then
            For Each t In ObtenerControles(Of ComboBox)(sender.Parent)
                If t.Name.Contains("Material_Seleccionado") Then
                    Dim combo As ComboBox = t
                    ' An empty Material_Seleccionado text cancels the process, even when the
                    ' earlier SelectedValue check passed.
                    If combo.Text = "" Then
                        MsgBox("No ha seleccionado un matereial valido. Proceso cancelado")
                        Return
                    End If
                End If
            Next

            For Each t In ObtenerControles(Of TextBox)(sender.Parent)
                If t.Name.Contains("Longitud") Then
                    Dim longitud_seleccionada As TextBox = t
                    ' Each text box whose name contains "Longitud" asks for its own confirmation,
                    ' and any No cancels before anything is written.
                    Dim resultado As MsgBoxResult = MsgBox("es correcto el valor introducido en el campo logitud", MsgBoxStyle.YesNo)
                    If resultado = MsgBoxResult.No Then
                        Return

                    End If
                End If
            Next

            ' Tag 1 and the green colour mark the required buttons as filled in. This happens only
            ' after every check has passed.
            For Each bt_obligatorio As Button In botones_obligatorios
                bt_obligatorio.BackColor = Color.PaleGreen
                bt_obligatorio.Tag = 1
            Next
        End If

        '-- creamos el panel --'
        For Each c In DT_caracteristicas_panel_union.Rows
            ' Characteristics whose code contains "Buscador" are skipped. Every other one is added
            ' only when caracteristicas_activadas returns a value for "crear_panel".
            If Not c.Item("cod_caracteristica").ToString.Contains("Buscador") Then
                Dim id_caracteristica As Integer = c.Item("id_caracteristica")
                Dim buscador_activo As String = caracteristicas_activadas(c.Item("cod_caracteristica"), "crear_panel")
                Dim id_tabla As Integer = c.Item("id_tipo_caracteristica")

                ' The activated value must hold at least one "_", otherwise buscador(1) does not
                ' exist and the call throws. For example, "8_3" passes "8" and "3" as the two
                ' search arguments.
                If buscador_activo <> "" And buscador_activo <> "_" Then
                    Dim buscador() As String = buscador_activo.Split("_")
                    conectar.wm_anadir_caracteristicas(19, id_union, id_caracteristica, buscador(0), buscador(1), id_tabla)
                End If
            End If

        Next
        DT_caracteristicas_panel_union = Nothing

        '-- anadimos el estado secundario --'
        conectar.wm_anadir_estado_secundario(19, id_union, 1, 0)

    End Sub

    ''' <summary>
    ''' Scraps the material assigned to the selected union. This runs only when existe_MTO gives 6
    ''' and neither the union's manufacturing state nor its test state is listed as blocking. It
    ''' then retires the union's material characteristics and states, and flags the list item it
    ''' used as scrap.
    ''' </summary>
    Public Sub chatarra(sender As Button, e As EventArgs)
        Dim conectar As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim consultas As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)

        Dim id_ordenfabricacion As Integer = BT_asunto.Tag
        Dim data As New DataGridView

        For Each c As Control In ObtenerControles(Of DataGridView)(TCInicio.TabPages(TCInicio.SelectedIndex))
            If TypeOf (c) Is DataGridView Then
                data = c
            End If
        Next

        Dim id_union As Integer

        ' More than one selected row cancels. With no row selected, id_union stays 0.
        If data.SelectedRows.Count > 1 Then
            MsgBox("Solo puede seleccionar una union. Proceso cancelado")
            Return
        End If

        For Each x In data.SelectedRows
            id_union = data.Rows.Item(x.index).Cells("id_union").Value
        Next

        ' The characteristics are read even when the union does not qualify. They are used only
        ' inside the If block.
        Dim DT_caracteristicas_mat As DataTable = consultas.GetCaracteristicas(19, "1,2,3,4,5,6")

        ' Every step below depends on this check. Any other value leaves the data and the check
        ' boxes untouched.
        Dim genera_union As Double = existe_MTO(id_union)
        If genera_union = 6 Then

            '-- COMPROBACION FABRICADO, LIBERADO O LIBERADO CONDICIONADO--'
            Dim id_estado_fabricacion As Integer = consultas.consulta_string("SELECT id_estado_fabricacion FROM gstpr_wm_datos_estados_union " &
                                                                                 "WHERE f_eliminar IS NULL AND id_union = " & id_union, "id_estado_fabricacion")

            Dim id_estado_ensayo As Integer = consultas.consulta_string("SELECT id_estado_ensayo FROM gstpr_wm_datos_estados_union " &
                                                                                 "WHERE f_eliminar IS NULL AND id_union = " & id_union, "id_estado_ensayo")

            Dim comprobarcion_fab As String = consultas.consulta_string("SELECT bloqueo_estados_fabricacion FROM gstpr_wm_estados_suministro " &
                                                                                 "WHERE id_estado_suministro = 1", "bloqueo_estados_fabricacion")

            Dim comprobarcion_ens As String = consultas.consulta_string("SELECT bloqueo_estados_ensayos FROM gstpr_wm_estados_suministro " &
                                                                                 "WHERE id_estado_suministro = 1", "bloqueo_estados_ensayos")

            ' The blocking lists come from supply state 1. If either state appears in its list,
            ' the process is cancelled.
            If ConsultaBloqueoContieneEstado(comprobarcion_fab, id_estado_fabricacion) Or ConsultaBloqueoContieneEstado(comprobarcion_ens, id_estado_ensayo) Then
                MsgBox("La union se encuentra fabricada o liberada. Proceso cancelado")
                Return
            End If

            ' Every check box in the sender's parent is ticked. This happens before the writes, so
            ' the boxes stay ticked if a later step throws.
            For Each c In ObtenerControles(Of CheckBox)(sender.Parent)

                Dim checx_chatarra As New CheckBox
                checx_chatarra = c

                checx_chatarra.Checked = True

            Next

            '-- anadimos las carcateristicas obligatorias --'
            For Each c In DT_caracteristicas_mat.Rows
                ' Only characteristics whose code contains "Chatarra" are added here, through the
                ' same "_" split as in anadir_mto.
                If c.Item("cod_caracteristica").ToString.Contains("Chatarra") Then
                    Dim id_caracteristica As Integer = c.Item("id_caracteristica")
                    Dim buscador_activo As String = caracteristicas_activadas(c.Item("cod_caracteristica"), "crear_panel")
                    Dim id_tabla As Integer = c.Item("id_tipo_caracteristica")

                    If buscador_activo <> "" And buscador_activo <> "_" Then
                        Dim buscador() As String = buscador_activo.Split("_")
                        conectar.wm_anadir_caracteristicas(19, id_union, id_caracteristica, buscador(0), buscador(1), id_tabla)
                    End If
                End If
            Next

            ' The list item id is read from characteristic 130 before the next update retires all
            ' live characteristics. Reading it afterwards would find no live row, and
            ' Integer.Parse would throw.
            Dim id_valor As Integer = Integer.Parse(consultas.consulta_string("SELECT id_valor FROM gstpr_wm_datos_caracteristicas_MTO " &
                                                                 "WHERE id_caracteristica = 130 " &
                                                                 "AND f_eliminar IS NULL " &
                                                                 "AND id_union = " & id_union & ";", "id_valor"))

            ' Retires every live characteristic of the union, not only characteristic 130.
            conectar.ejecutar_update("UPDATE gstpr_wm_datos_caracteristicas_MTO SET f_eliminar = Now(), e_eliminar = " & _auth_id & " " &
                                 "WHERE f_eliminar IS NULL AND id_union = " & id_union & ";")

            conectar.ejecutar_update("UPDATE gstpr_wm_datos_estados_MTO SET f_eliminar = Now(), e_eliminar = " & _auth_id & " " &
                                     "WHERE f_eliminar IS NULL AND id_union = " & id_union & ";")

            ' The list item the union took (retired when it was assigned) is flagged as scrap, and its
            ' state row is retired next, so neither shows among live rows afterwards.
            conectar.ejecutar_update("UPDATE gstpr_wm_desglose_listas_materiales SET chatarra = 1, f_eliminar = Now(), e_eliminar = " & _auth_id & " " &
                                     "WHERE id_materiales_de_lista = " & id_valor & ";")

            conectar.ejecutar_update("UPDATE gstpr_wm_datos_estados_materiales_de_lista SET f_eliminar = Now(), e_eliminar = " & _auth_id & " " &
                                     "WHERE f_eliminar IS NULL AND id_materiales_de_lista = " & id_valor & ";")

        End If

    End Sub


#End Region

End Class
