' Loads the material-list breakdown for the list chosen in ComboBox44 into DataGridView13, and
' records delivery states or deadline changes for the elements selected in DataGridView9. Both
' methods share the cnx connection wrapper, opening it only when it reports closed and closing it
' once their queries are done. The button handler checks the picked date against each state
' already stored for an element, either blocking the change or only warning. It then rewrites the
' deadline or inserts a new state row, and finally calls rellenar_tabla_lista_materiales.
Imports MySqlConnector

Partial Public Class Isometrico
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds one grid row per list element and breakdown piece of the chosen list. Elements with
    ''' no piece still appear, because d is left-joined and its filter columns are then null. It
    ''' swaps which grid is visible, so DataGridView9 is hidden while this view is shown.
    ''' </summary>
    Private Sub rellenar_tabla_lista_materiales_por_desglose()
        DataGridView13.Visible = True
        DataGridView9.Visible = False
        If cnx.isOpen = False Then
            cnx.abrirConexion()
        End If
        ' cod_despiece joins element and piece ids, e.g. element 15 with piece 7 gives 15_D7, and
        ' an element without a piece gives plain 15. Assigned units count only assignments whose
        ' id_material1 is the piece; pending units are the piece quantity minus that same count.
        ' Each state column gathers the distinct dates of one state id, and rows of other states
        ' add an empty string, so a joined value can carry an extra '_' separator.
        Dim sql As String = "SELECT 
d.id_despiece,
l.id_elementos_lista,
IF(d.id_despiece is not null, CONCAT(l.id_elementos_lista, '_D', d.id_despiece), l.id_elementos_lista) as cod_despiece,
CONCAT(mc.cod_material_cliente, ' - ', mc.descripcion) as Material,
l.cantidad as CANT_LISTADO,
d.cantidad AS UD_DESPIECE,
d.largo AS Dimensiones,
l.colada,
l.fecha_limite,
CONCAT(format((SELECT COUNT(a1.id_material1) from gstpr_prod_list_asignacionmateriales as a1 where a1.id_material1=d.id_despiece),'#.###'), ' / ', format(d.cantidad,'#.###')) as UD_asignadas,
CONCAT(format(d.cantidad-(SELECT COUNT(a1.id_material1) from gstpr_prod_list_asignacionmateriales as a1 where a1.id_material1=d.id_despiece),'#.###'), ' / ', format(d.cantidad,'#.###')) as UD_pte_asignar,
GROUP_CONCAT(DISTINCT IF( e.id_estado=1, IFNULL(e.fecha,''),'') SEPARATOR '_') AS Solicitado,
GROUP_CONCAT(DISTINCT IF( e.id_estado=2, IFNULL(e.fecha,''),'') SEPARATOR '_') as Prevision_entrega,
GROUP_CONCAT(DISTINCT IF( e.id_estado=3, IFNULL(e.fecha,''),'') SEPARATOR '_') as reclamado,
GROUP_CONCAT(DISTINCT IF( e.id_estado=4, IFNULL(e.fecha,''),'') SEPARATOR '_') as Recepcionado,
l.id_material,
format(d.pz_resto,'#.###') as pz_resto,
format(d.pz_enteras,'#.###') as pz_enteras,
d.origen,
mc.Estandar
FROM gstpr_prod_list_elementosdelalista as l
LEFT JOIN gstpr_prod_list_despiece as d on d.id_elementos_lista=l.id_elementos_lista
LEFT JOIN gstpr_prod_list_estadoselementos as e on e.id_elemento=l.id_elementos_lista
LEFT JOIN gstpr_prod_list_material_cliente as mc on mc.id_material=l.id_material
LEFT JOIN gstpr_prod_list_asignacionmateriales as a on a.id_material1=d.id_despiece or a.id_material2=d.id_despiece 
WHERE d.pasa_a_despiece IS NULL AND d.id_resto IS NULL AND l.id_lista = @id_lista GROUP BY l.id_elementos_lista, d.id_despiece"

        Dim da90 As New MySqlDataAdapter(sql, cnx.conexion)
        da90.SelectCommand.Parameters.AddWithValue("@id_lista", ComboBox44.SelectedValue)
        ' tabla60 is a shared field, so it is cleared first; otherwise Fill would append this
        ' list's rows to the previous result.
        tabla60.Clear()
        da90.Fill(tabla60)
        ' The connection is closed before the grid is filled, since the rows are read from tabla60
        ' in memory.
        cnx.cerrarConexion()

        ' f is the index of the row just added; it advances once per result row, so grid rows line
        ' up with tabla60 rows.
        DataGridView13.Rows.Clear()
        Dim f As Integer = 0

        For Each r60 As DataRow In tabla60.Rows

            DataGridView13.Rows.Add()
            'Id despiece
            DataGridView13.Item(0, f).Value = IIf(IsDBNull(r60.Item("id_despiece")), "", r60.Item("id_despiece"))
            'Id elementos lista
            DataGridView13.Item(1, f).Value = IIf(IsDBNull(r60.Item("id_elementos_lista")), "", r60.Item("id_elementos_lista"))
            'Cod_listado
            DataGridView13.Item(2, f).Value = IIf(IsDBNull(r60.Item("cod_despiece")), "", r60.Item("cod_despiece"))
            'Material cliente y descripcion
            DataGridView13.Item(3, f).Value = IIf(IsDBNull(r60.Item("Material")), "", r60.Item("Material"))
            'Uds listadas
            DataGridView13.Item(4, f).Value = IIf(IsDBNull(r60.Item("CANT_LISTADO")), "", r60.Item("CANT_LISTADO"))
            'Uds listado para cada fila
            DataGridView13.Item(5, f).Value = IIf(IsDBNull(r60.Item("UD_DESPIECE")), "", r60.Item("UD_DESPIECE"))
            'Dimensiones
            DataGridView13.Item(6, f).Value = IIf(IsDBNull(r60.Item("Dimensiones")), "", r60.Item("Dimensiones"))
            'Coladas
            DataGridView13.Item(7, f).Value = IIf(IsDBNull(r60.Item("colada")), "", r60.Item("colada"))
            'Fecha limite de entrega
            DataGridView13.Item(8, f).Value = IIf(IsDBNull(r60.Item("fecha_limite")), "", r60.Item("fecha_limite"))
            'Udes asignadas
            DataGridView13.Item(9, f).Value = IIf(IsDBNull(r60.Item("UD_asignadas")), "", r60.Item("UD_asignadas"))
            'UDes que quedan por asignar al prov
            DataGridView13.Item(10, f).Value = IIf(IsDBNull(r60.Item("UD_pte_asignar")), "", r60.Item("UD_pte_asignar"))
            'fecha solicitado
            DataGridView13.Item(11, f).Value = IIf(IsDBNull(r60.Item("Solicitado")), "", r60.Item("Solicitado"))
            'fecha prevision entrega
            DataGridView13.Item(12, f).Value = IIf(IsDBNull(r60.Item("Prevision_entrega")), "", r60.Item("Prevision_entrega"))
            'fecha reclamado
            DataGridView13.Item(13, f).Value = IIf(IsDBNull(r60.Item("reclamado")), "", r60.Item("reclamado"))
            'fecha Recepcionado
            DataGridView13.Item(14, f).Value = IIf(IsDBNull(r60.Item("Recepcionado")), "", r60.Item("Recepcionado"))
            'id material
            DataGridView13.Item(15, f).Value = IIf(IsDBNull(r60.Item("id_material")), "", r60.Item("id_material"))
            'material estandar
            DataGridView13.Item(16, f).Value = IIf(IsDBNull(r60.Item("Estandar")), "", r60.Item("Estandar"))

            f = f + 1
            ' Set on every pass; once the grid is filled, it stops offering the blank row for new
            ' entries.
            DataGridView13.AllowUserToAddRows = False
        Next
    End Sub

    ''' <summary>
    ''' Applies the chosen state and date to every selected row of DataGridView9, checking each
    ''' element on its own before writing anything for it.
    ''' </summary>
    Private Sub Button45_Click(sender As Object, e As EventArgs) Handles Button45.Click
        Dim selecRadioB As RadioButton = GroupBox38.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r As RadioButton) r.Checked = True)
        Dim estado As String
        Dim ud As Integer
        ' Only the date part is kept, so comparisons with the stored dates ignore the time of day.
        Dim fecha = DateTimePicker13.Value.Date
        ' ud is the state id written to the database: 1 requested, 2 forecast delivery, 3 claimed
        ' and 4 received, matching the columns of the loader above; 0 means a deadline change. If
        ' no button is checked, ud keeps its default of 0, so the click is treated as a deadline
        ' change.
        If RadioButton33.Checked = True Then
            estado = ""
            ud = 0
        ElseIf RadioButton11.Checked = True Then
            estado = ""
            ud = 1
        ElseIf RadioButton30.Checked = True Then
            estado = ""
            ud = 2
        ElseIf RadioButton31.Checked = True Then
            estado = ""
            ud = 3
        ElseIf RadioButton32.Checked = True Then
            estado = ""
            ud = 4
        End If
        If cnx.isOpen = False Then
            cnx.abrirConexion()
        End If
        ' There is no Catch, so an exception (for example CDate on a null date) leaves the handler
        ' after the connection is closed. Elements processed before it keep their changes.
        Try

        For Each fila As Object In DataGridView9.SelectedRows
            ' Reset for each element, so a conflict on one element does not block the others.
            Dim hay_error = 0
            Dim tabla7 As New DataTable
            Dim id_elemento As Integer = CInt(DataGridView9.Rows(fila.index).Cells(0).Value)
            ' One row per state already recorded for the element, each carrying its deadline. With
            ' none recorded the table is empty, none of the checks below run and the insert goes
            ' ahead, except for a deadline change, which is written directly.
            Dim sql3 = "SELECT e.id_estado, e.fecha, l.cantidad, l.fecha_limite FROM gstpr_prod_list_estadoselementos  as e
LEFT JOIN gstpr_prod_list_elementosdelalista as l on l.id_elementos_lista=e.id_elemento
WHERE id_elemento= " & id_elemento
            Dim da3 As New MySqlDataAdapter(sql3, cnx.conexion)
            tabla7.Clear()
            da3.Fill(tabla7)
            ' For a reception, a date after the deadline or before the request blocks the insert.
            ' A date before the forecast or the claim only warns.
            If ud = 4 Then
                For Each r4 As DataRow In tabla7.Rows
                    ' The deadline test comes first in each ElseIf chain, so a row that fails it
                    ' is not checked against its state date. The test repeats for every state row,
                    ' so the same message can appear several times.
                    If fecha > CDate(r4.Item("fecha_limite")) Then
                        MsgBox("La recepcion que está introduciendo no puede ser posterior a la fecha limite. No se ha modificado")
                        hay_error = 1
                    ElseIf r4.Item("id_estado") = 1 And fecha < CDate(r4.Item("fecha")) Then
                        MsgBox("La recepcion que está introduciendo no puede ser anterior a la solicitada. No se ha modificado")
                        hay_error = 1
                    ElseIf r4.Item("id_estado") = 2 And fecha < CDate(r4.Item("fecha")) Then
                        MsgBox("La recepcion que está introduciendo es anterior a la fecha prevista")
                    ElseIf r4.Item("id_estado") = 3 And fecha < CDate(r4.Item("fecha")) Then
                        MsgBox("La recepcion que está introduciendo es anterior a la fecha de reclamación")
                    End If
                Next
            End If
            ' A claim follows the reception rules, plus a warning, not a block, when the claim
            ' date is later than an existing reception.
            If ud = 3 Then
                For Each r3 As DataRow In tabla7.Rows
                    If fecha > CDate(r3.Item("fecha_limite")) Then
                        MsgBox("La reclamación que está introduciendo no puede ser posterior a la fecha limite. No se ha modificado")
                        hay_error = 1
                    ElseIf r3.Item("id_estado") = 1 And fecha < CDate(r3.Item("fecha")) Then
                        MsgBox("La reclamación que está introduciendo no puede ser anterior a la solicitada. No se ha modificado")
                        hay_error = 1
                    ElseIf r3.Item("id_estado") = 2 And fecha < CDate(r3.Item("fecha")) Then
                        MsgBox("La reclamacion la esta realizando antes de la fecha prevista para recibir el material")
                    ElseIf r3.Item("id_estado") = 4 And fecha > CDate(r3.Item("fecha")) Then
                        MsgBox("La reclamación la está realizando con el material ya recibido")
                    End If
                Next
            End If
            ' Here the state tests come before the deadline test. For example, with a claim dated
            ' the 10th and a new forecast on the 12th, only the adjustment message appears, and
            ' that row is not checked against the deadline.
            If ud = 2 Then
                For Each r2 As DataRow In tabla7.Rows
                    If r2.Item("id_estado") = 1 And fecha < CDate(r2.Item("fecha")) Then
                        MsgBox("La prevision que está introduciendo no puede ser anterior a la solicitada. No se ha modificado")
                        hay_error = 1
                    ElseIf r2.Item("id_estado") = 3 And fecha > CDate(r2.Item("fecha")) Then
                        MsgBox("Se ajusta la previsión tras haberla reclamado")
                    ElseIf fecha > CDate(r2.Item("fecha_limite")) Then
                        MsgBox("La prevision que está introduciendo no puede ser posterior a la fecha limite. No se ha modificado")
                        hay_error = 1
                    End If
                Next
            End If
            ' A deadline change (ud 0) inserts no state row, so hay_error is set. The deadline is
            ' rewritten once per state row whose stored deadline differs; an element with no state
            ' rows has it written once directly.
            If ud = 0 Then
                hay_error = 1
                If tabla7.Rows.Count = 0 Then
                    ' The date is sent as text and parsed as day/month/year, so this relies on the
                    ' current short date format producing that order.
                    Dim sql9 As String = "UPDATE gstpr_prod_list_elementosdelalista SET fecha_limite= STR_TO_DATE('" & fecha.ToShortDateString & "', '%d/%m/%Y') WHERE
        id_elementos_lista = " & id_elemento
                    cnx.manipuladorDatos(sql9)
                    MsgBox("Se ha modificado la fecha límite")
                End If
                For Each r5 As DataRow In tabla7.Rows
                    If fecha <> CDate(r5.Item("fecha_limite")) Then
                        Dim sql8 As String = "UPDATE gstpr_prod_list_elementosdelalista SET fecha_limite= STR_TO_DATE('" & fecha.ToShortDateString & "', '%d/%m/%Y') WHERE
        id_elementos_lista = " & id_elemento
                        cnx.manipuladorDatos(sql8)
                        MsgBox("Se ha modificado la fecha límite")
                        hay_error = 1
                    End If
                Next
            End If
            ' Still 0 only when no blocking conflict was found and the state is not a deadline (ud 0).
            If hay_error = 0 Then
                ' The new state row gets the picked date; earlier rows for the same element and
                ' state are left as they are.
                Dim sql4 As String = "INSERT INTO gstpr_prod_list_estadoselementos (id_elemento, id_estado, fecha)
        VALUES (" & id_elemento & ", " & ud & ", STR_TO_DATE('" & fecha.ToShortDateString & "', '%d/%m/%Y'))"
                cnx.manipuladorDatos(sql4)
            End If
        Next
        Finally
            cnx.cerrarConexion()
        End Try
        ' Runs only when the loop finished without an exception, after the connection has been
        ' closed.
        rellenar_tabla_lista_materiales()
    End Sub
End Class
