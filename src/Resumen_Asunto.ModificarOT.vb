' Re-records production lines that the user picked in a grid: each selected row is marked deleted
' and copied into a new row, which may take a new sub-matter, team leader or supervisor. Two
' helpers also run SQL on the same connection class, one loading a DataTable and one running an
' insert that returns the generated key. Every database step opens its own Conexion and closes it
' in a Finally block.
Imports MySqlConnector

Partial Public Class Resumen_Asunto
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each selected row gets one batch: the UPDATE stamps the deletion with _auth_id and Now(),
    ''' and the INSERT...SELECT copies that row with _auth_id and Now() as modifier. Creation data
    ''' and every other column are copied unchanged.
    ''' </summary>
    Private Sub bt_mot_modificar_Click(sender As Object, e As EventArgs) Handles bt_mot_modificar.Click
        Dim num_not As Integer = cb_mot_not_nueva.SelectedValue

        ' -1 means keep the stored value: the SQL then selects the column itself and adds no
        ' parameter. For example, if only the supervisor button is flagged and 7 is chosen, the
        ' copy gets id_supervisor 7, while id_subasunto and id_jefeequipo are copied as they were.
        Dim num_jefeequipo As Integer = -1
        Dim num_subasunto As Integer = -1
        Dim num_supervisor As Integer = -1

        ' A Tag of 1 marks that field as chosen for change.
        If bt_mot_jefe_equipo.Tag = 1 Then
            num_jefeequipo = cb_mot_jefe_equipo.SelectedValue
        End If

        If bt_mot_subasunto.Tag = 1 Then
            num_subasunto = cb_mot_subasunto.SelectedValue
        End If

        If bt_mot_supervisor.Tag = 1 Then
            num_supervisor = cb_mot_supervisor.SelectedValue
        End If

        Dim sql As String
        For Each mod_line In dtg_lineas_modificar.SelectedRows
            ' Both statements use the same @id_produccion. The SELECT still finds the row after
            ' the UPDATE, because it does not filter on fecha_elimina.
            sql = "UPDATE gstpr_prod_produccion SET fecha_elimina = Now(), empleado_elimina = @auth_id WHERE id_produccion = @id_produccion ;
" &
                    "INSERT INTO gstpr_prod_produccion (fecha,id_permiso, id_not, id_asunto, id_subasunto, id_empleado, id_tipohora, hr, hcl, id_codigo_improductivo, taller, Nocturno, Administracion, festiva, 
id_jefeequipo, id_tipo_hora_cliente, grabar_cliente, empleado_creacion, fecha_creacion, empleado_modifica, fecha_modifica, cert_administracion, 
observaciones_administracion, tnp, observaciones_improductivos, num_linea, subtipo_improd, id_supervisor, trat_termico) SELECT fecha,id_permiso, id_not, id_asunto, " &
                    IIf(num_subasunto = -1, "id_subasunto", "@id_subasunto") & ", 
id_empleado, id_tipohora, hr, hcl, id_codigo_improductivo, taller, Nocturno, Administracion, festiva, " & IIf(num_jefeequipo = -1, "id_jefeequipo", "@id_jefeequipo") & ", id_tipo_hora_cliente, 
grabar_cliente, empleado_creacion, fecha_creacion, " &
                    "@auth_id, Now(), cert_administracion, observaciones_administracion, tnp, observaciones_improductivos, num_linea, subtipo_improd, " & IIf(num_supervisor = -1, "id_supervisor", "@id_supervisor") & ", trat_termico FROM gstpr_prod_produccion 
WHERE id_produccion = @id_produccion;"

            ' A fresh connection is used for each row. An exception closes it and leaves the loop,
            ' so the remaining rows are not processed.
            Dim mi_consulta As New Conexion
            If Not mi_consulta.isOpen() Then
                mi_consulta.abrirConexion()
            End If

            Try
                Using cmd As New MySqlCommand(sql, mi_consulta.conexion)
                    cmd.Parameters.AddWithValue("@auth_id", _auth_id)
                    ' The id is read from the grid row at the selected row's index.
                    cmd.Parameters.AddWithValue("@id_produccion", dtg_lineas_modificar.Rows(mod_line.Index).Cells("id_produccion").Value)
                    If num_subasunto <> -1 Then
                        cmd.Parameters.AddWithValue("@id_subasunto", num_subasunto)
                    End If
                    If num_jefeequipo <> -1 Then
                        cmd.Parameters.AddWithValue("@id_jefeequipo", num_jefeequipo)
                    End If
                    If num_supervisor <> -1 Then
                        cmd.Parameters.AddWithValue("@id_supervisor", num_supervisor)
                    End If
                    cmd.ExecuteNonQuery()
                End Using
            Finally
                mi_consulta.cerrarConexion()
            End Try

        Next mod_line


        ' Puts back the selection read at the start of the handler and reloads its lines, as the
        ' same value raises no SelectedIndexChanged.
        cb_mot_not_nueva.SelectedValue = num_not
        cb_mot_not_nueva_SelectedIndexChanged(cb_mot_not_nueva, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Runs sql as given and fills a new DataTable with the result, closing the connection even if
    ''' Fill throws.
    ''' </summary>
    Public Function consulta_datatable(ByVal sql As String) As DataTable
        'Método para cargar datos en una tabla en memoria
        Dim dt_busquedasql As New DataTable()
        Dim mi_consulta As New Conexion

        If Not mi_consulta.isOpen() Then
            mi_consulta.abrirConexion()
        End If

        Dim compSQL As New MySqlDataAdapter(sql, mi_consulta.conexion)
        dt_busquedasql.Clear()
        Try
            compSQL.Fill(dt_busquedasql)
        Finally
            mi_consulta.cerrarConexion()
        End Try

        Return dt_busquedasql
    End Function

    ''' <summary>
    ''' Returns whatever manipuladorDatos yields for the insert batch, extended so that it ends by
    ''' selecting the key it generated.
    ''' </summary>
    Public Function ejecutar_insert(ByVal sql As String, ByVal tabla As String) As Integer
        Dim id_res As Integer
        Dim mi_consulta As New Conexion

        If Not mi_consulta.isOpen() Then
            mi_consulta.abrirConexion()
        End If

        Try
            ' A statement that already ends in ';' gets only a space, and any other statement gets
            ' '; ', so the two statements always end up with exactly one separator.
            If sql.Substring(sql.Length - 1, 1) = ";" Then
                sql &= " SELECT LAST_INSERT_ID()"
            Else
                sql &= "; SELECT LAST_INSERT_ID()"
            End If

            id_res = mi_consulta.manipuladorDatos(sql)
        Finally
            mi_consulta.cerrarConexion()
        End Try
        Return id_res
    End Function
End Class
