' Partial form class that handles production entry for welding joints while btn_seleccionado is 2.
' A cell click on the production grid either saves every row at once from a header click or saves
' one joint after checking dates. It then rebuilds the joint and summary panels and, for a
' single-row save, restores the grid's scroll position. The joint id is left in TextBox6, and
' Datos_union reads it back to fill the joint's fields. resetear_configurar_uniones walks a
' control tree and sets its configuration buttons and the matching cofigurar_ flags back to the
' unselected state.
Imports System.Drawing.Drawing2D
Imports AxAcroPDFLib
Imports MySqlConnector
Imports Renci.SshNet
Imports Renci.SshNet.Common
Imports DataGridViewAutoFilter
Imports System.Windows.Forms
Imports System.Security.Cryptography

Partial Public Class NorlalorWeldingBook
    Inherits Form


    ''' <summary>
    ''' Cell-click handler for the production grid; it does nothing unless btn_seleccionado is 2,
    ''' and in every path it reads the joint id from column 11 of the grid.
    ''' </summary>
    Private Sub añadir_evento_dgv_produccion(sender As Object, e As DataGridViewCellEventArgs)
        If btn_seleccionado = 2 Then


            Dim DGV As DataGridView = sender

            ' The scroll position is saved before the panels are redrawn so it can be put back on
            ' the rebuilt grid at the end of the single-row path.
            Dim ScoldCol As Integer = DGV.FirstDisplayedScrollingColumnIndex
            Dim ScolRow As Integer = DGV.FirstDisplayedScrollingRowIndex

            ' A row index of -1 means a column header was clicked, which starts the bulk path.
            If e.RowIndex = -1 Then

                ' Only headers of columns 7 to 10 save data; any other header click still falls
                ' through to the redraw below.
                If e.ColumnIndex > 6 And e.ColumnIndex < 11 Then

                    ' Each row gets its own insert and query objects and is saved with no pipe
                    ' fitter or welders (-1) and "#" for both dates, so this path clears those
                    ' fields while keeping the current colada and WPS values.
                    For x = 0 To DGV.Rows.Count - 1

                        Dim realizarinsert As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
                        Dim realizarConsulta As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
                        Dim id_union As Integer = DGV.Rows(x).Cells(11).Value
                        Dim revision As Integer = TextBox4.Text
                        ' Comprobar_union_fabricada returning -1 is treated as "no production
                        ' record yet", which selects an insert; any other value is the id of the
                        ' record to update.
                        Dim id_produccion_union As Integer = realizarConsulta.Comprobar_union_fabricada(id_union)
                        TodosFechasEnd = realizarConsulta.calculo_de_fechas_end(id_union, -1)
                        Dim rt_produccion As Integer

                        If id_produccion_union = -1 Then
                            rt_produccion = realizarinsert.Añadir_Datos_Produccion("insert", id_produccion_union, id_union, -1, -1, -1, "#", "#", pr_colada1, pr_colada2, pr_coladamaporte, pr_wps, -1)
                        Else
                            ' The bulk update always passes -1 as the last argument, so
                            ' eliminarproduccion is never sent from this path.
                            rt_produccion = realizarinsert.Añadir_Datos_Produccion("update", id_produccion_union, id_union, -1, -1, -1, "#", "#", pr_colada1, pr_colada2, pr_coladamaporte, pr_wps, -1)
                        End If


                    Next

                End If

                ' Rebuilds the joint panel, joint summary and both ISO summaries so they show the
                ' rows just written.
                dibujar_TLP_uniones_produccion(Tipo_Material_RU_Seleccionado, Tipo_union_RU_Seleccionado, seleccionar_zona)
                llenar_tlp_resumen_uniones()
                quitar_objetos_de_uniones(0, 1, 0, 0, 1, 0, 0)
                dtg_resumen_iso_por_uniones(TextBox4.Text, -1, TableLayoutPanel5, 0, 0, 1, 1)
                dtg_resumen_iso_por_asunto(TableLayoutPanel7, 0, 0, 1, 1)
            Else

                Dim realizarinsert As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
                Dim realizarConsulta As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
                ' Converting the cell value to Integer throws if column 11 holds something that is
                ' not a number.
                Dim id_union As Integer = DGV.Rows(e.RowIndex).Cells(11).Value 'cogermos el id de la unión 
                Dim revision As Integer = TextBox4.Text
                ' Stores the id where Datos_union reads it, so clicking any column of a row
                ' selects that joint even when nothing is saved.
                TextBox6.Text = id_union

                ' Only column 1 saves production; clicks on other columns just set TextBox6.
                If e.ColumnIndex = 1 Then
                    TodosFechasEnd = realizarConsulta.calculo_de_fechas_end(id_union, -1)

                    'insicio fechas por debajo del fecha Fin
                    If Not (pr_tubero = -1) Or Not (pr_soldador1 = -1) Or Not (pr_soldador2 = -1) Then
                        ' Both dates are required; with Or, both IsNothing tests are evaluated
                        ' before the message is shown.
                        If IsNothing(fecha_soldado) Or IsNothing(fecha_fabricacion) Then
                            MsgBox("Seleccionar fechas")
                            Exit Sub
                        End If

                        ' The start of production is the earlier of the welding and fabrication
                        ' dates, compared by day only; for example, welded on day 5 and fabricated
                        ' on day 3 gives a start on day 3.
                        Dim fecha_inicio As Date
                        If Date.Parse(fecha_soldado).Date < Date.Parse(fecha_fabricacion).Date Then
                            fecha_inicio = Date.Parse(fecha_soldado).Date
                        Else
                            fecha_inicio = Date.Parse(fecha_fabricacion).Date
                        End If


                        'End VErificar fechas End superiores a la fecha_de inicio de la producción.
                        For Each componente In TodosFechasEnd.Rows
                            ' A test row with no fecha_ensayo is compared as today, so it blocks
                            ' the save only if production starts in the future; a test on day 8
                            ' against a start on day 10 blocks the save with the message.
                            If Date.Parse(IIf(IsDBNull(componente("fecha_ensayo")), Now, componente("fecha_ensayo"))).Date < Date.Parse(fecha_inicio).Date Then
                                MsgBox("Los ensayos son anteriores a la fabricacion de la unión, no puede guardar la producción")
                                Exit Sub
                            End If
                        Next
                    End If
                    'fin fechas por debajo del fecha Fin


                    Dim id_produccion_union As Integer = realizarConsulta.Comprobar_union_fabricada(id_union)
                    Dim rt_produccion As Integer

                    If id_produccion_union = -1 Then
                        ' A new record sends -1 as the last argument, so eliminarproduccion only
                        ' reaches the update call.
                        rt_produccion = realizarinsert.Añadir_Datos_Produccion("insert", id_produccion_union, id_union, pr_tubero, pr_soldador1, pr_soldador2, fecha_fabricacion, fecha_soldado, pr_colada1, pr_colada2, pr_coladamaporte, pr_wps, -1)
                    Else
                        rt_produccion = realizarinsert.Añadir_Datos_Produccion("update", id_produccion_union, id_union, pr_tubero, pr_soldador1, pr_soldador2, fecha_fabricacion, fecha_soldado, pr_colada1, pr_colada2, pr_coladamaporte, pr_wps, eliminarproduccion)
                    End If

                    ' When deletion was requested, the handler clicks every button in the nested
                    ' panels of TableLayoutPanel5 whose name contains "eliminarproduccion" and
                    ' resets the flag to -1, all before the panels are redrawn.
                    If eliminarproduccion = 1 Then

                        For Each c As Control In TableLayoutPanel5.Controls
                            If TypeOf (c) Is TableLayoutPanel Then
                                Dim tlp As TableLayoutPanel = c

                                For Each ctrl As Control In tlp.Controls
                                    If TypeOf (ctrl) Is Button Then
                                        Dim btn As Button = ctrl
                                        If btn.Name.Contains("eliminarproduccion") Then
                                            btn.PerformClick()
                                            eliminarproduccion = -1
                                        End If
                                    End If
                                Next
                            End If
                        Next

                    End If


                    dibujar_TLP_uniones_produccion(Tipo_Material_RU_Seleccionado, Tipo_union_RU_Seleccionado, seleccionar_zona)
                    llenar_tlp_resumen_uniones()
                    quitar_objetos_de_uniones(0, 1, 0, 0, 1, 0, 0)
                    dtg_resumen_iso_por_uniones(TextBox4.Text, -1, TableLayoutPanel5, 0, 0, 1, 1)
                    dtg_resumen_iso_por_asunto(TableLayoutPanel7, 0, 0, 1, 1)

                    ' After the redraw, the saved scroll row and column are applied to every grid
                    ' found in TableLayoutPanel9.
                    For i = TableLayoutPanel9.Controls.Count - 1 To 0 Step -1
                        Dim ctrl As Control = TableLayoutPanel9.Controls(i)
                        If TypeOf ctrl Is DataGridView Then
                            Dim DGV_2 As DataGridView = ctrl
                            DGV_2.FirstDisplayedScrollingRowIndex = ScolRow
                            DGV_2.FirstDisplayedScrollingColumnIndex = ScoldCol
                        End If
                    Next
                End If

            End If
            'FIN REALIZAR UN INSERT
        End If
    End Sub
    ''' <summary>
    ''' Fills the joint detail fields from the record whose id is in TextBox6, but only in mode 2; a
    ''' non-numeric TextBox6 throws on conversion.
    ''' </summary>
    Private Sub Datos_union(sender As Object, e As EventArgs)
        Select Case btn_seleccionado
            Case 2
                Dim realizarConsulta As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)

                Dim id_union_db As Integer = TextBox6.Text
                ' The shared table is cleared and then replaced by the query result, so no rows
                ' from a previous joint remain.
                datosuniones.Clear()
                datosuniones = realizarConsulta.GetDatosUniones(id_union_db)
                ' Each returned row overwrites the same controls, so if several rows come back,
                ' the last one is what is shown.
                For Each fila In datosuniones.Rows ' recorrer todos los RU para pasarlos a materiales
                    TextBox5.Text = fila("cod_union")
                    TextBox6.Text = fila("id_union")

                    ' Null pulgadas_equivalentes and tie_in leave the previous joint's text in
                    ' place, while Observaciones is blanked first so a null clears it.
                    If Not IsDBNull(fila("pulgadas_equivalentes")) Then
                        TextBox8.Text = fila("pulgadas_equivalentes")
                    End If

                    If Not IsDBNull(fila("tie_in")) Then
                        TextBox9.Text = fila("tie_in")
                    End If

                    TextBox7.Text = Nothing
                    If Not IsDBNull(fila("Observaciones")) Then
                        TextBox7.Text = fila("Observaciones")
                    End If

                    ComboBox2.SelectedValue = fila("id_diametro")
                    ComboBox3.SelectedValue = fila("id_zona_trabajo")
                    ComboBox4.SelectedValue = fila("id_tipo_union")
                    ComboBox5.SelectedValue = fila("id_circuito")
                    ComboBox6.SelectedValue = fila("spool")
                    ComboBox7.SelectedValue = fila("id_schedule")
                    ComboBox8.SelectedValue = fila("id_rating")

                    ComboBox10.SelectedValue = fila("Pieza1")
                    ComboBox11.SelectedValue = fila("Pieza2")
                    ComboBox12.SelectedValue = fila("id_material")

                    ' A non-null fecha_anular marks the joint as annulled by showing "ANULADA" in
                    ' white on red and making Button10 visible; otherwise the box returns to
                    ' system colours and the button is hidden.
                    If Not IsDBNull(fila("fecha_anular")) Then
                        TextBox2.Text = "ANULADA"
                        TextBox2.BackColor = Color.Red
                        TextBox2.ForeColor = Color.White
                        Button10.Visible = True
                    Else
                        TextBox2.ResetText()
                        TextBox2.BackColor = SystemColors.Window
                        TextBox2.ForeColor = SystemColors.WindowText
                        Button10.Visible = False
                    End If
                Next

            Case Else
                Exit Sub
        End Select


    End Sub

    ''' <summary>
    ''' Recursively clears the selection state of configuration buttons under cntr.
    ''' </summary>
    Private Sub resetear_configurar_uniones(cntr As Control)
        'RECORRER TODOS LOS BOTONES PARA RESETEAR EL VALOR
        For Each btn As Control In cntr.Controls
            If TypeOf btn Is Button Then
                Dim btn_Conf As Button = btn

                ' The "_1" suffix marks a selected button; replacing every "_1" with "_0" turns,
                ' for example, "btn_diametro_1" into "btn_diametro_0".
                btn_Conf.Name = btn_Conf.Name.Replace("_1", "_0")
                btn_Conf.BackColor = SystemColors.Control
                btn_Conf.ForeColor = SystemColors.ControlText

                ' The first name fragment that matches decides which cofigurar_ flag becomes -1,
                ' and Contains is case-sensitive, so "Tie_in" does not match "tie_in".
                If btn_Conf.Name.Contains("diametro") Then
                    cofigurar_diametro = -1
                ElseIf btn_Conf.Name.Contains("tipounion") Then
                    cofigurar_tipounion = -1
                ElseIf btn_Conf.Name.Contains("ubicacion") Then
                    cofigurar_ubicacion = -1
                ElseIf btn_Conf.Name.Contains("schedule") Then
                    cofigurar_schedule = -1
                ElseIf btn_Conf.Name.Contains("rating") Then
                    cofigurar_rating = -1
                ElseIf btn_Conf.Name.Contains("material") Then
                    cofigurar_material = -1
                ElseIf btn_Conf.Name.Contains("spool") Then
                    cofigurar_spool = -1
                ElseIf btn_Conf.Name.Contains("circuito") Then
                    cofigurar_circuito = -1
                ElseIf btn_Conf.Name.Contains("Tie_in") Then
                    cofigurar_Tie_in = -1
                ElseIf btn_Conf.Name.Contains("pieza1") Then
                    cofigurar_Pieza1 = -1
                ElseIf btn_Conf.Name.Contains("pieza2") Then
                    cofigurar_Pieza2 = -1
                ElseIf btn_Conf.Name.Contains("ConexionUnion") Then
                    cofigurar_TipoConexionUnion = -1
                ElseIf btn_Conf.Name.Contains("UnionCritica") Then
                    cofigurar_UnionCritica = -1
                ElseIf btn_Conf.Name.Contains("Observaciones") Then
                    cofigurar_observaciones = -1
                End If
            Else
                ' Non-button containers are searched recursively, while the children of buttons
                ' are never visited.
                If btn.HasChildren Then
                    resetear_configurar_uniones(btn)
                End If

            End If
        Next
    End Sub

End Class
