' Applies the supply state chosen on the form (estado_suministro) to each material row selected in
' DataGridView23, using the date picked in DateTimePicker1. For every row it reads the element's
' existing state records through Materiales_Produccion.GetConsultaEstado and checks the new date
' against them, warning the user or blocking that row. Rows that pass then either record a
' reception, with quantities and the extra text fields, or get a plain state change. The whole
' batch runs in one transaction on a Conexion object, which is committed after the loop and rolled
' back on any exception. After a commit the materials list is reloaded.
Imports DataGridViewAutoFilter
Imports MySql.Data.MySqlClient
Partial Public Class ControlMateriales
    Inherits System.Windows.Forms.Form

    'Variables de cada tramitación
    '******************************


    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click

        Dim objConexion As Conexion = New Conexion
        ' The date is kept as yyyy-MM-dd text so it can be compared through Date.Parse and also
        ' placed straight into SQL.
        Dim fecha As String = DateTimePicker1.Value.ToString("yyyy-MM-dd")


        ' The transaction covers every selected row, so the commit and rollback below act on the
        ' whole batch at once.
        objConexion.mytrans = objConexion.conexion.BeginTransaction()
        Try
            If objConexion.isOpen = False Then
                objConexion.abrirConexion()
            End If
            For Each row In DataGridView23.SelectedRows

                ' This flag is reset for each row. Setting it to 1 skips only the final write for
                ' this row, and the loop goes on with the next one.
                Dim error_cantidad As Integer = 0

                ' Column 3 holds the total quantity ordered. By default the whole of it is taken
                ' as the amount to receive.
                Dim cantidad_total_pedida As Decimal = Decimal.Parse(DataGridView23.Rows(row.index).Cells(3).Value)
                Dim CantidadRecibir As Decimal = cantidad_total_pedida

                ' Column 4 replaces the default only when it is not null and not above column 3.
                ' For example, with 10 ordered, typing 4 gives 4, while typing 12 keeps 10.
                If IsDBNull(DataGridView23.Rows(row.index).Cells(4).Value) = False Then
                    If row.Cells(4).Value <= row.Cells(3).Value Then
                        CantidadRecibir = DataGridView23.Rows(row.index).Cells(4).Value
                    End If
                End If

                Dim id_elemento As Integer = DataGridView23.Rows(row.index).Cells(0).Value

                Dim tabla As DataTable = New DataTable
                Dim conexion As Materiales_Produccion = New Materiales_Produccion(id_asunto, _auth_id, id_cliente)
                tabla = conexion.GetConsultaEstado(id_elemento)

                ' State 4 is a reception.
                If estado_suministro = 4 Then

                    For Each filas In tabla.Rows
                        ' Records with id_estado 6 or higher are treated as mounted or welded,
                        ' which blocks the change.
                        If filas("id_estado") < 6 Then
                            ' A date after the limit blocks the row. A date before a requested
                            ' date (state 1) also blocks it. A date before a planned date (state
                            ' 2) or a claim date (state 3) only warns.
                            If Date.Parse(fecha) > CDate(filas("fecha_limite")) Then
                                MsgBox("La recepcion que está introduciendo no puede ser posterior a la fecha limite. No se ha modificado")
                                error_cantidad = 1
                            ElseIf filas("id_estado") = 1 And Date.Parse(fecha) < CDate(filas("fecha")) Then
                                MsgBox("La recepcion que está introduciendo no puede ser anterior a la solicitada. No se ha modificado")
                                error_cantidad = 1
                            ElseIf filas("id_estado") = 2 And Date.Parse(fecha) < CDate(filas("fecha")) Then
                                MsgBox("La recepcion que está introduciendo es anterior a la fecha prevista")
                            ElseIf filas("id_estado") = 3 And Date.Parse(fecha) < CDate(filas("fecha")) Then
                                MsgBox("La recepcion que está introduciendo es anterior a la fecha de reclamación")
                            End If
                        Else
                            MsgBox("El material se encuentra montado o soldado. No se ha modificado")
                            error_cantidad = 1
                        End If
                    Next

                ElseIf estado_suministro = 3 Then

                    ' State 3 is a claim. It uses the same limit and request checks, and it warns
                    ' when an existing reception (state 4) is dated before the claim.
                    For Each filas In tabla.Rows
                        If filas("id_estado") < 6 Then
                            If Date.Parse(fecha) > CDate(filas("fecha_limite")) Then
                                MsgBox("La reclamación que está introduciendo no puede ser posterior a la fecha limite. No se ha modificado")
                                error_cantidad = 1
                            ElseIf filas("id_estado") = 1 And Date.Parse(fecha) < CDate(filas("fecha")) Then
                                MsgBox("La reclamación que está introduciendo no puede ser anterior a la solicitada. No se ha modificado")
                                error_cantidad = 1
                            ElseIf filas("id_estado") = 2 And Date.Parse(fecha) < CDate(filas("fecha")) Then
                                MsgBox("La reclamacion la esta realizando antes de la fecha prevista para recibir el material")
                            ElseIf filas("id_estado") = 4 And Date.Parse(fecha) > CDate(filas("fecha")) Then
                                MsgBox("La reclamación la está realizando con el material ya recibido")
                            End If
                        Else
                            MsgBox("El material se encuentra montado o soldado. No se ha modificado")
                            error_cantidad = 1
                        End If
                    Next

                ElseIf estado_suministro = 2 Then

                    ' State 2 is a forecast. The checks run in order, and a date later than an
                    ' existing claim only shows a notice, so the limit check is skipped in that
                    ' case.
                    For Each filas In tabla.Rows

                        If filas("id_estado") < 6 Then
                            If filas("id_estado") = 1 And Date.Parse(fecha) < CDate(filas("fecha")) Then
                                MsgBox("La prevision que está introduciendo no puede ser anterior a la solicitada. No se ha modificado")
                                error_cantidad = 1
                            ElseIf filas("id_estado") = 3 And Date.Parse(fecha) > CDate(filas("fecha")) Then
                                MsgBox("Se ajusta la previsión tras haberla reclamado")
                            ElseIf Date.Parse(fecha) > CDate(filas("fecha_limite")) Then
                                MsgBox("La prevision que está introduciendo no puede ser posterior a la fecha limite. No se ha modificado")
                                error_cantidad = 1
                            End If
                        Else
                            MsgBox("El material se encuentra montado o soldado. No se ha modificado")
                            error_cantidad = 1
                        End If
                    Next

                ElseIf estado_suministro = 1 Then

                ElseIf limite_entrega = 1 Then
                    ' This branch runs only when the supply state is not 1 to 4 and the
                    ' delivery-limit option is set. It rewrites fecha_limite wherever it differs
                    ' from the chosen date, then sets the flag so no state change follows.
                    For Each filas In tabla.Rows
                        If filas("id_estado") < 6 Then
                            If Date.Parse(fecha) <> CDate(filas("fecha_limite")) Then
                                Dim consulta As String = "UPDATE gstpr_prod_list_elementosdelalista SET fecha_limite= '" + fecha + "' " +
                                    "WHERE
        id_elementos_lista = " & id_elemento
                                objConexion.manipuladorDatos(consulta)
                                MsgBox("Se ha modificado la fecha límite")
                                error_cantidad = 1
                            End If
                        Else
                            MsgBox("El material se encuentra montado o soldado. No se ha modificado")
                            error_cantidad = 1
                        End If
                    Next
                End If

                If error_cantidad = 0 Then

                    If estado_suministro = 4 Then

                        ' This is the quantity already received for the element, which is added to
                        ' the new amount.
                        Dim cantRecibAnt As Decimal = conexion.CantidadRecibidaAnterior(id_elemento)

                        Dim NuevaCantidadRecibir As Decimal

                        ' For example, with 10 ordered, 7 already received and 5 now entered, the
                        ' total of 12 is more than 10, so the box proposes 3. The text the user
                        ' types is converted to Decimal.
                        If CantidadRecibir + cantRecibAnt > cantidad_total_pedida Then
                            NuevaCantidadRecibir = InputBox("La cantidad indicada supera la cantidad total a recibir, valide la cantidad correcta", "Cantidad Erronea", decimal.Parse(cantidad_total_pedida - cantRecibAnt))
                        Else
                            NuevaCantidadRecibir = decimal.Parse(CantidadRecibir)
                        End If

                        Dim LargoElemento As Decimal = conexion.LargoElemento(id_elemento)
                        ' The first checked radio button in Panel1 supplies the text sent with the
                        ' reception.
                        Dim selectedRadioButtons = Me.Panel1.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(r) r.Checked)
                        ' Empty text boxes are sent as "#".
                        Dim str1 As String = IIf(TextBox2.Text = "", "#", TextBox2.Text)
                        Dim str2 As String = IIf(TextBox3.Text = "", "#", TextBox3.Text)
                        Dim str3 As String = IIf(TextBox4.Text = "", "#", TextBox4.Text)
                        ' The first argument is the running total received, which is the confirmed
                        ' new amount plus the earlier amount.
                        conexion.Getrecibido(NuevaCantidadRecibir + cantRecibAnt, id_elemento, LargoElemento, CantidadRecibir, iddelegacion, selectedRadioButtons.Text, str1, str2, str3)

                    Else
                        ' Any state other than 4 is stored through GetCambioEstado, using the
                        ' state and the element id.
                        conexion.GetCambioEstado(estado_suministro, id_elemento)
                    End If
                End If

            Next
            ' The commit happens only after every selected row has been processed. The grid is
            ' reloaded afterwards so it shows the new states.
            objConexion.mytrans.Commit()
            objConexion.cerrarConexion()
            rellenar_tabla_lista_materiales()
        Catch ex As Exception
            'mensaje de error
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Text)
            ' The rollback undoes the writes made in the transaction for all rows of this click.
            objConexion.mytrans.Rollback()
            objConexion.cerrarConexion()
        End Try

    End Sub


End Class
