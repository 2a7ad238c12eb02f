Imports MySqlConnector
Imports Renci.SshNet
Imports Renci.SshNet.Sftp
Imports System.DirectoryServices.ActiveDirectory
Imports System.Runtime.InteropServices

Partial Public Class Resumen_Asunto
    Inherits System.Windows.Forms.Form

#Region "Añadir observaciones a las lineas seleccionadas de producción"
    ''' <summary>
    ''' Sets the administracion flag to 0 on every selected row of DataGridView15, using one
    ''' connection for all updates. Rows that are not selected are skipped. If no row is selected,
    ''' no update runs but the confirmation message still appears.
    ''' </summary>
    Private Sub Button27_Click(sender As Object, e As EventArgs) Handles Button27.Click

        Dim c As New Conexion
        If c.isOpen = False Then
            c.abrirConexion()
        End If
        Try
            Dim id_produccion As Integer
            For Each row As DataGridViewRow In DataGridView15.Rows
                If row.Selected = True Then
                    ' Column 0 holds the production id. A DBNull cell fails the Integer
                    ' conversion, which jumps to the Catch and stops the loop at that row, so
                    ' earlier rows keep their update.
                    id_produccion = row.Cells(0).Value

                    Dim a As String = "UPDATE gstpr_prod_produccion SET administracion = 0 WHERE id_produccion = " & id_produccion
                    c.manipuladorDatos(a)
                End If
            Next
            c.cerrarConexion()
            MsgBox("Se han modificado las lineas de admninistración indicadas", vbOKOnly)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
            c.cerrarConexion()
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Copies the text of column 11 of each selected row into observaciones_administracion. Column
    ''' 11 acts as the editable note for that row.
    ''' </summary>
    Private Sub Button28_Click(sender As Object, e As EventArgs) Handles Button28.Click

        Dim c As New Conexion

        If c.isOpen = False Then
            c.abrirConexion()
        End If
        Try
            Dim id_produccion As Integer
            Dim observaciones As String
            For Each row As DataGridViewRow In DataGridView15.Rows
                If row.Selected = True Then
                    id_produccion = row.Cells(0).Value
                    observaciones = row.Cells(11).Value
                    ' If(observaciones, "") turns a Nothing cell into an empty note. EscapeString
                    ' escapes quotes and backslashes so the text stays inside the single-quoted
                    ' literal.
                    Dim a As String = "UPDATE gstpr_prod_produccion SET observaciones_administracion = '" & MySqlHelper.EscapeString(If(observaciones, "")) & "' WHERE id_produccion = " & id_produccion
                    c.manipuladorDatos(a)
                End If
            Next
            MsgBox("Se han añadido las observaciones indicadas", MsgBoxStyle.OkOnly)
            c.cerrarConexion()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
            c.cerrarConexion()
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Assigns the team leader chosen in ComboBox5 to every selected production row.
    ''' </summary>
    Private Sub Button29_Click(sender As Object, e As EventArgs) Handles Button29.Click

        Dim c As New Conexion
        Dim id_produccion As Integer
        ' The value is read once, before the loop, so every selected row gets the same leader.
        ' When nothing is selected, SelectedValue is Nothing and converts to 0.
        Dim jefe_equipo As Integer = ComboBox5.SelectedValue
        If c.isOpen = False Then
            c.abrirConexion()
        End If
        Try

            For Each row As DataGridViewRow In DataGridView15.Rows
                If row.Selected = True Then
                    id_produccion = row.Cells(0).Value

                    Dim a As String = "UPDATE gstpr_prod_produccion SET id_jefeequipo = '" & jefe_equipo & "' WHERE id_produccion = " & id_produccion
                    c.manipuladorDatos(a)
                    c.cerrarConexion()
                End If
            Next
            MsgBox("Se han añadido las observaciones indicadas", MsgBoxStyle.OkOnly)
            c.cerrarConexion()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
            c.cerrarConexion()
            Exit Sub
        End Try
    End Sub
#End Region
#Region "Certificar"

    ''' <summary>
    ''' Certifies the selected hours. It checks the selection and the contract line, then sums the
    ''' hours. Inside one transaction it checks that all rows share a work order and that none is
    ''' certified yet, inserts one gstpr_prod_ejecutado record, and points each production id in
    ''' matriz_produccion at that record.
    ''' </summary>
    Private Sub Button23_Click(sender As Object, e As EventArgs) Handles Button23.Click

        Dim c As New Conexion
        ' Both checks return before any connection is opened, so nothing needs closing on these
        ' exits.
        If DataGridView15.SelectedRows.Count = 0 Then
            MsgBox("No ha seleccionado ninguna fila de horas para certificar", MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        If ComboBox17.Text = "" Then
            MsgBox("No ha seleccionado linea de contrato para certificar", MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        Dim id_detalle As Integer = ComboBox17.SelectedValue
        Dim id_not As Integer
        ' -1 means no work order seen yet. The first row sets it and each later row must match.
        ' For example, ids 7, 7, 7 pass, while 7 then 9 stops at the second row.
        Dim linea_not As Integer = -1
        Dim observaciones_cert As String = TextBox78.Text
        ' The date is pre-wrapped in single quotes so it can be concatenated directly into the
        ' INSERT as a yyyy-MM-dd literal.
        Dim fecha_certificada As String = "'" & Now.ToString("yyyy-MM-dd") & "'"
        Dim cantidad_total_cert As Decimal = 0
        ' The certified quantity is the sum of matriz_produccion_horas, not of the grid cells.
        ' Decimal.Parse uses the current culture, so in a culture that uses a period as the
        ' decimal separator, "2" and "3.5" give 5.5.
        For Each horas As String In matriz_produccion_horas
            cantidad_total_cert += Decimal.Parse(horas.ToString)
        Next
        If c.isOpen = False Then
            c.abrirConexion()
        End If
        ' Commit and Rollback below both act on this transaction, so the INSERT and the UPDATEs
        ' succeed or fail together.
        c.mytrans = c.conexion.BeginTransaction

        Dim sql As String
        Try

            ' This loop only validates. When it finishes, id_not holds the work order shared by
            ' all selected rows, and the INSERT stores that value.
            For Each filahoras As DataGridViewRow In DataGridView15.SelectedRows
                id_not = filahoras.Cells(1).Value
                If id_not = linea_not Or linea_not = -1 Then
                    linea_not = id_not
                Else
                    MsgBox("Solo puede certificar lineas de la misma orden de trabajo", MsgBoxStyle.OkOnly)
                    Exit Sub
                End If
                ' A non-null value in column 3 marks the row as already certified.
                If Not IsDBNull(filahoras.Cells(3).Value) Then
                    MsgBox("Ha seleccionado lineas ya certificadas, no puede duplicar cantidades", MsgBoxStyle.OkOnly)
                    Exit Sub
                End If

            Next
            ' The record ties the case, contract line, total quantity and work order together. The
            ' notes are escaped because they are concatenated into the SQL. The last value sets
            ' the administracion flag to 1.
            sql = "INSERT INTO gstpr_prod_ejecutado (asunto, linea, cantidad, fecha, id_not, observaciones, 
                    administracion) VALUES (" & id_asunto_ & ", " & id_detalle & ", " & Str(cantidad_total_cert) & ", " & fecha_certificada & ", 
                    " & id_not & ", '" & MySqlHelper.EscapeString(If(observaciones_cert, "")) & "', 1)"
            ' Str always writes a period as the decimal separator, whatever the culture, so a
            ' total of 5.5 reaches the SQL as " 5.5".
            c.manipuladorDatos(sql)
            ' The value read here is written into every production row updated in the loop below.
            Dim id_ejecutado As Integer = c.ultimo_id("gstpr_prod_ejecutado")
            Dim id_produccion As Integer
            ' Each selected production row is tied to the execution record. A non-numeric
            ' element makes Integer.Parse throw, which rolls back the insert too.
            For Each elemento As String In matriz_produccion
                id_produccion = Integer.Parse(elemento.ToString)
                sql = "UPDATE gstpr_prod_produccion SET cert_administracion = " & id_ejecutado & " WHERE id_produccion = " & id_produccion
                c.manipuladorDatos(sql)
            Next
            ' Commit runs only after every production row has been linked. The connection is
            ' closed afterwards.
            c.mytrans.Commit()
            c.cerrarConexion()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
            ' Rollback discards the execution record and any links already written in this run.
            c.mytrans.Rollback()
            c.cerrarConexion()
            Exit Sub
        End Try
    End Sub


#End Region

#Region "Resumen subpestañas"

    ''' <summary>
    ''' Shows only work orders whose Estado_ot is 'TC' and fills the summary boxes from them.
    ''' CheckedChanged fires on both check and uncheck, so switching between this button and
    ''' RadioButton66 runs both handlers.
    ''' </summary>
    Private Sub RadioButton67_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton67.CheckedChanged
        Dim tablaTrabajos As New DataTable
        ' The filter is passed as an expression string, with the status in single quotes.
        tablaTrabajos = seleccionarDentroTabla("Estado_ot=" & "'TC'", todosInfProduccion)
        Dim bindingSource1 As New BindingSource
        bindingSource1.DataSource = tablaTrabajos
        DataGridView2.DataSource = bindingSource1

        ' The row count of the rebound grid is shown as the number of work orders.
        TextBox5.Text = DataGridView2.Rows.Count

        Dim ptes_certificacion As Double = 0
        Dim cantidad_pedida As Double = 0
        Dim cantidad_pte_ejecutar As Double = 0
        Dim cantidad_limpia As Double = 0
        Dim importe_ofertado As Double = 0
        Dim importe_certificado As Double = 0
        Dim precio_m_ofertado As Double = 0
        Dim importe_cert_adm As Double = 0
        Dim precio_m_cert_adm As Double = 0
        Dim precio_s_cert_adm As Double = 0
        ' Columns 13 to 22 are summed by position, with DBNull counted as 0. Reordering the grid
        ' columns changes which total each box shows.
        For Each fila As DataGridViewRow In DataGridView2.Rows
            cantidad_pedida += IIf(IsDBNull(fila.Cells(13).Value), 0, fila.Cells(13).Value)
            ptes_certificacion += IIf(IsDBNull(fila.Cells(14).Value), 0, fila.Cells(14).Value)
            cantidad_pte_ejecutar += IIf(IsDBNull(fila.Cells(15).Value), 0, fila.Cells(15).Value)
            cantidad_limpia += IIf(IsDBNull(fila.Cells(16).Value), 0, fila.Cells(16).Value)
            importe_ofertado += IIf(IsDBNull(fila.Cells(17).Value), 0, fila.Cells(17).Value)
            importe_certificado += IIf(IsDBNull(fila.Cells(18).Value), 0, fila.Cells(18).Value)
            precio_m_ofertado += IIf(IsDBNull(fila.Cells(19).Value), 0, fila.Cells(19).Value)
            importe_cert_adm += IIf(IsDBNull(fila.Cells(20).Value), 0, fila.Cells(20).Value)
            precio_m_cert_adm += IIf(IsDBNull(fila.Cells(21).Value), 0, fila.Cells(21).Value)
            precio_s_cert_adm += IIf(IsDBNull(fila.Cells(22).Value), 0, fila.Cells(22).Value)
        Next
        ' Each Double total is converted to text and parsed back to Decimal before formatting. The
        ' "N" format adds group separators and two decimals, so 1234.5 shows as 1,234.50 in an
        ' English culture.
        TextBox105.Text = Format(Decimal.Parse(cantidad_pedida), "N")
        TextBox6.Text = Format(Decimal.Parse(ptes_certificacion), "N")
        TextBox7.Text = Format(Decimal.Parse(cantidad_pte_ejecutar), "N")
        TextBox92.Text = Format(Decimal.Parse(cantidad_limpia), "N")
        TextBox8.Text = Format(Decimal.Parse(importe_ofertado), "N") & " €"
        ' This is the offered amount per pending-certification unit, and it shows 0 when the
        ' divisor is 0. For example, 1000 offered over 40 pending shows 25.00 €.
        TextBox9.Text = Format(If(ptes_certificacion = 0, 0D, Decimal.Parse(importe_ofertado) / Decimal.Parse(ptes_certificacion)), "N") & " €"
        TextBox10.Text = Format(If(cantidad_pte_ejecutar = 0, 0D, Decimal.Parse(importe_ofertado) / Decimal.Parse(cantidad_pte_ejecutar)), "N") & " €"
        TextBox17.Text = Format(Decimal.Parse(importe_cert_adm), "N") & " €"
        ' The administration-certified amount is divided by the same three quantities used for the
        ' offered amount. Each division is guarded against a zero total in the same way.
        TextBox18.Text = Format(If(ptes_certificacion = 0, 0D, Decimal.Parse(importe_cert_adm) / Decimal.Parse(ptes_certificacion)), "N") & " €"
        TextBox19.Text = Format(If(cantidad_pte_ejecutar = 0, 0D, Decimal.Parse(importe_cert_adm) / Decimal.Parse(cantidad_pte_ejecutar)), "N") & " €"
        TextBox77.Text = Format(If(cantidad_limpia = 0, 0D, Decimal.Parse(importe_cert_adm) / Decimal.Parse(cantidad_limpia)), "N") & " €"

        ' Button11 is enabled once the grid and totals reflect a status filter.
        Button11.Enabled = True
    End Sub
    ''' <summary>
    ''' Works the same way as RadioButton67, but filters on Estado_ot 'TT' and writes to the same
    ''' grid and boxes. Whichever handler runs last decides what is shown.
    ''' </summary>
    Private Sub RadioButton66_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton66.CheckedChanged
        Dim tablaTrabajos As New DataTable
        tablaTrabajos = seleccionarDentroTabla("Estado_ot=" & "'TT'", todosInfProduccion)
        Dim bindingSource1 As New BindingSource
        bindingSource1.DataSource = tablaTrabajos
        DataGridView2.DataSource = bindingSource1

        ' The row count of the rebound grid is shown as the number of work orders.
        TextBox5.Text = DataGridView2.Rows.Count

        Dim ptes_certificacion As Double = 0
        Dim cantidad_pedida As Double = 0
        Dim cantidad_pte_ejecutar As Double = 0
        Dim cantidad_limpia As Double = 0
        Dim importe_ofertado As Double = 0
        Dim importe_certificado As Double = 0
        Dim precio_m_ofertado As Double = 0
        Dim importe_cert_adm As Double = 0
        Dim precio_m_cert_adm As Double = 0
        Dim precio_s_cert_adm As Double = 0
        For Each fila As DataGridViewRow In DataGridView2.Rows
            cantidad_pedida += IIf(IsDBNull(fila.Cells(13).Value), 0, fila.Cells(13).Value)
            ptes_certificacion += IIf(IsDBNull(fila.Cells(14).Value), 0, fila.Cells(14).Value)
            cantidad_pte_ejecutar += IIf(IsDBNull(fila.Cells(15).Value), 0, fila.Cells(15).Value)
            cantidad_limpia += IIf(IsDBNull(fila.Cells(16).Value), 0, fila.Cells(16).Value)
            importe_ofertado += IIf(IsDBNull(fila.Cells(17).Value), 0, fila.Cells(17).Value)
            importe_certificado += IIf(IsDBNull(fila.Cells(18).Value), 0, fila.Cells(18).Value)
            precio_m_ofertado += IIf(IsDBNull(fila.Cells(19).Value), 0, fila.Cells(19).Value)
            importe_cert_adm += IIf(IsDBNull(fila.Cells(20).Value), 0, fila.Cells(20).Value)
            precio_m_cert_adm += IIf(IsDBNull(fila.Cells(21).Value), 0, fila.Cells(21).Value)
            precio_s_cert_adm += IIf(IsDBNull(fila.Cells(22).Value), 0, fila.Cells(22).Value)
        Next
        TextBox105.Text = Format(Decimal.Parse(cantidad_pedida), "N")
        TextBox6.Text = Format(Decimal.Parse(ptes_certificacion), "N")
        TextBox7.Text = Format(Decimal.Parse(cantidad_pte_ejecutar), "N")
        TextBox92.Text = Format(Decimal.Parse(cantidad_limpia), "N")
        TextBox8.Text = Format(Decimal.Parse(importe_ofertado), "N") & " €"
        TextBox9.Text = Format(If(ptes_certificacion = 0, 0D, Decimal.Parse(importe_ofertado) / Decimal.Parse(ptes_certificacion)), "N") & " €"
        TextBox10.Text = Format(If(cantidad_pte_ejecutar = 0, 0D, Decimal.Parse(importe_ofertado) / Decimal.Parse(cantidad_pte_ejecutar)), "N") & " €"
        TextBox17.Text = Format(Decimal.Parse(importe_cert_adm), "N") & " €"
        TextBox18.Text = Format(If(ptes_certificacion = 0, 0D, Decimal.Parse(importe_cert_adm) / Decimal.Parse(ptes_certificacion)), "N") & " €"
        TextBox19.Text = Format(If(cantidad_pte_ejecutar = 0, 0D, Decimal.Parse(importe_cert_adm) / Decimal.Parse(cantidad_pte_ejecutar)), "N") & " €"
        ' Cleaned quantity is guarded separately, so a zero there shows 0.00 € even when the other
        ' divisors are non-zero.
        TextBox77.Text = Format(If(cantidad_limpia = 0, 0D, Decimal.Parse(importe_cert_adm) / Decimal.Parse(cantidad_limpia)), "N") & " €"

        Button11.Enabled = True
    End Sub

#End Region
End Class
