' Partial form code that works on the controls of the tab selected in TCInicio, which it finds by
' type and by fragments of their names. One handler copies an element's stored characteristic
' values into the matching controls of the "crear_panel" split container. Another checks the
' "editar" panel, creates a new element in remesa 9 for each isometric row selected in the tab's
' grid, stores its state and active characteristics, and then clears the panel's marks. Buttons
' carry the shared marking: Tag 1 with PaleGreen means the characteristic is active, and Tag 0
' with ControlDark means it is not. Every query or insert object is built from the same four form
' fields.
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports DataGridViewAutoFilter
Imports MySql.Data.MySqlClient
Imports Renci.SshNet
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Data
Imports AxAcroPDFLib


Partial Public Class norlalor_evolution
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The remesa code comes from the Tag of the combo's parent, and the element to load is the
    ''' combo's SelectedValue.
    ''' </summary>
    Public Sub datos_remesa_listado(sender As ComboBox, e As EventArgs)

        Dim consultas As New ConsultasNorlalorWeldingBook(
           CStr(id_asunto_),
           _auth_id,
           CStr(id_cliente_),
           CStr(id_ObraGenerica)
           )

        Dim cod_remesa As Integer = sender.Parent.Tag
        Dim dt_caracteristicas As DataTable = consultas.GetCaracteristicas(cod_remesa, "1,2,3,4,5,6")


        Dim dt_caracteristicas_individuales As DataTable = consultas.caracteristicas_individuales(cod_remesa, sender.SelectedValue)

        Dim splitcontainer_removesa As SplitContainer
        ' When more than one split container name contains "crear_panel", the last one found is
        ' used.
        For Each control In ObtenerControles(Of SplitContainer)(TCInicio.TabPages(TCInicio.SelectedIndex))
            'encuentra el splitcontainer con las características en el que hay que pasar el valor.
            If control.Name.Contains("crear_panel") Then
                splitcontainer_removesa = control
            End If
        Next


        ' Each row fills every control in Panel1 whose name contains the row's cod_caracteristica.
        ' Because the match is by substring, a code that appears inside a longer name fills that
        ' control too.
        For Each c In dt_caracteristicas_individuales.Rows
            Dim id_caracteristica As Integer = c("id_valor")
            Dim Valor As String = c("valor")
            Dim cod_caracteristica As String = c("cod_caracteristica")
            For Each control In ObtenerControles(Of Button)(splitcontainer_removesa.Panel1)
                If control.Name.Contains(cod_caracteristica) Then
                    Dim btn_seleccion As Button = control
                    btn_seleccion.BackColor = Color.PaleGreen
                    btn_seleccion.Tag = 1
                End If
            Next
            For Each control In ObtenerControles(Of ComboBox)(splitcontainer_removesa.Panel1)
                If control.Name.Contains(cod_caracteristica) Then
                    Dim cb_seleccion As ComboBox = control
                    ' A combo gets the value id (id_valor), while text boxes, pickers and check
                    ' boxes get the raw valor text.
                    cb_seleccion.SelectedValue = id_caracteristica
                End If
            Next
            For Each control In ObtenerControles(Of TextBox)(splitcontainer_removesa.Panel1)
                If control.Name.Contains(cod_caracteristica) Then
                    Dim tb_seleccion As TextBox = control
                    tb_seleccion.Text = Valor
                End If
            Next
            For Each control In ObtenerControles(Of DateTimePicker)(splitcontainer_removesa.Panel1)
                If control.Name.Contains(cod_caracteristica) Then
                    Dim tb_seleccion As DateTimePicker = control
                    ' The valor text must parse as a date, or DateTime.Parse throws.
                    tb_seleccion.Value = DateTime.Parse(Valor)
                End If
            Next
            For Each control In ObtenerControles(Of CheckBox)(splitcontainer_removesa.Panel1)
                If control.Name.Contains(cod_caracteristica) Then
                    Dim tb_seleccion As CheckBox = control
                    ' The string is converted to Boolean by Visual Basic's implicit conversion, so
                    ' the stored text must be convertible.
                    tb_seleccion.Checked = Valor
                End If
            Next
        Next
    End Sub
    Private Sub bt_añadir_tramo(sender As Button, e As EventArgs)
        Dim consultas As New InsertNorlalorWeldingBook(
                CStr(id_asunto_),
                _auth_id,
                CStr(id_cliente_),
                CStr(id_ObraGenerica)
                )
        Dim consultas2 As New ConsultasNorlalorWeldingBook(
                CStr(id_asunto_),
                _auth_id,
                CStr(id_cliente_),
                CStr(id_ObraGenerica)
                )

        ' New sections are always created in remesa 9, whatever tab is open.
        Dim cod_remesa As Integer = 9

        Dim splitcontainer_removesa As New SplitContainer
        For Each tp As TabPage In TCInicio.TabPages 'para que encuentra la pestaña que esta siendo actualizada en la que hay que introducir la nueva obra.
            ' This compares the page's TabIndex, not its position, with the selected index. Every
            ' direct SplitContainer child of a matching page gets its splitter set to 375.
            If tp.TabIndex = TCInicio.SelectedIndex Then
                For Each c As Control In tp.Controls
                    If TypeOf c Is SplitContainer Then
                        splitcontainer_removesa = c
                        splitcontainer_removesa.SplitterDistance = 375
                    End If
                Next
            End If
        Next
        ' A split container whose name contains "editar" replaces the one found above. If there is
        ' none, the direct child found above is kept.
        For Each control In ObtenerControles(Of SplitContainer)(TCInicio.TabPages(TCInicio.SelectedIndex))
            'encuentra el splitcontainer con las características en el que hay que pasar el valor.
            If control.Name.Contains("editar") Then
                splitcontainer_removesa = control
            End If
        Next

        'carga las distintas caracteristicas para meter el texto seleccionado
        Dim dt_caracteristicas As New DataTable
        dt_caracteristicas = consultas2.GetCaracteristicas(cod_remesa, "1,2,3,4,5,6")

        'mira si hay algun tramo que haya que hacer el trameo pero no hay responsable o fecha
        Dim editar_panel As New TableLayoutPanel
        ' This pass marks each button whose text contains a characteristic code as active. It also
        ' checks the cell in column 1 of that button's row. Marks already set stay set when the
        ' check cancels the process.
        For Each c In dt_caracteristicas.Rows
            Dim cod_caracteristica As String = c("cod_caracteristica")
            For Each control In ObtenerControles(Of TableLayoutPanel)(splitcontainer_removesa.Panel1)

                If control.Name.Contains("editar") Then
                    editar_panel = control
                End If

                For Each control2 In ObtenerControles(Of Button)(editar_panel)
                    If control2.Text.Contains(cod_caracteristica) Then
                        Dim btn_seleccion As Button = control2
                        btn_seleccion.BackColor = Color.PaleGreen
                        btn_seleccion.Tag = 1

                        Dim fila As Integer = editar_panel.GetRow(control2)
                        Dim control_coll As Object = editar_panel.GetControlFromPosition(1, fila)
                        If TypeOf control_coll Is ComboBox Then
                            Dim combobox As ComboBox = control_coll
                            If combobox.Name.Contains("cbResponsable_Trameado") Then
                                ' An empty or "0" sectioning-manager combo stops everything before
                                ' any insert.
                                If combobox.Text = "" Or combobox.Text = "0" Then
                                    MsgBox("introduzca responsable de trameado y compruebe la fecha de trameado. proceso cancelado")
                                    Exit Sub
                                End If
                            End If
                        End If
                    End If
                Next
            Next
        Next

        Dim datagridview_fabricado As New DataGridView
        ' The last DataGridView found in the tab is taken as the grid of isometrics.
        For Each control In ObtenerControles(Of DataGridView)(TCInicio.TabPages(TCInicio.SelectedIndex)) 'encuentra el datagridview donde se vuelca el convenio seleccionado.
            If TypeOf control Is DataGridView Then
                datagridview_fabricado = control
            End If
        Next

        If datagridview_fabricado.SelectedRows.Count = 0 Then
            MsgBox("No ha seleccionado ningun isometrico. proceso cancelado")
            Exit Sub
        Else
            Dim nombre As String = ""
            ' InputBox returns an empty string when cancelled, so cancelling goes through the
            ' empty-name check. The default text "Introduce nombre" is accepted as a name.
            nombre = InputBox("Introduce un nombre válido", "NOMBRE NUEVO", "Introduce nombre") 'pide el nombre del nuevo tramo
            If nombre = "" Then
                MsgBox("El nombre introducido no es válido, proceso cancelado", , "NOMBRE NUEVO")
                Exit Sub
            End If


            Try
                For Each isometricos As DataGridViewRow In datagridview_fabricado.SelectedRows

                    Dim id_isometrico As Integer = isometricos.Cells("id_isometrico").Value

                    Dim id_elemento As Integer = consultas.wm_anadir_elemento(cod_remesa, nombre, -1, id_isometrico) 'añade el nuevo tramo
                    ' A non-positive id ends the loop. Rows already processed keep their inserted
                    ' elements, and the clearing step below still runs.
                    If id_elemento <= 0 Then Exit For

                    consultas.wm_anadir_estado(cod_remesa, id_elemento, 1, 1, 1, -1)

                    For Each c As Object In dt_caracteristicas.Rows
                        Dim id_caracteristica_ As Integer = c("id_caracteristica")
                        ' caracteristicas_activadas returns an "id_value" pair joined by "_".
                        ' Empty or "_" means the characteristic is not set, and it is skipped.
                        Dim valor = caracteristicas_activadas(c("cod_caracteristica"), "editar")
                        Dim tipo_caracteristica As Integer = c("id_tipo_caracteristica")
                        If valor <> "" And valor <> "_" Then
                            ' For valor "12_0", 12 and 0 are passed as the two parts.
                            consultas.wm_anadir_caracteristicas(cod_remesa, id_elemento, id_caracteristica_, valor.Split("_")(0), valor.Split("_")(1), tipo_caracteristica)

                            If c("id_tipo_caracteristica") = 6 Then
                                ' Type-6 characteristics also record a secondary state. The flag
                                ' is 1 when the second part is 0 and 0 otherwise, so "12_0" gives
                                ' 1 and "12_5" gives 0.
                                consultas.wm_anadir_estado_secundario(c("elemento_general_secundario"), id_elemento, 1, IIf(valor.Split("_")(1) = 0, 1, 0))
                            End If
                        End If

                    Next

                Next

                ' After the inserts, every matching button in every TableLayoutPanel of Panel1 is
                ' reset to the inactive colour and Tag 0, not only those in the "editar" panel.
                For Each c As Object In dt_caracteristicas.Rows
                    Dim cod_caracteristica As String = c("cod_caracteristica")

                    For Each control In ObtenerControles(Of TableLayoutPanel)(splitcontainer_removesa.Panel1)
                        editar_panel = control
                        For Each control2 In ObtenerControles(Of Button)(editar_panel)
                            If control2.Text.Contains(cod_caracteristica) Then
                                Dim btn_seleccion As Button = control2
                                btn_seleccion.BackColor = SystemColors.ControlDark
                                btn_seleccion.Tag = 0
                            End If
                        Next
                    Next
                Next

                dt_caracteristicas = Nothing
            Catch ex As Exception
                ' Any exception stops the remaining rows. Elements inserted before it are not
                ' undone, and the buttons keep their marks.
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            End Try
        End If
    End Sub

    Private Sub seleccionartexto_textbox(sender As TextBox, e As EventArgs)
        sender.SelectionStart = 0
        ' The selection starts at 0 and uses MaxLength as its length, which spans the whole of the
        ' text the user has typed.
        sender.SelectionLength = sender.MaxLength
    End Sub
End Class
