' Works out which blocking rules stop a tracked element from moving to a new state, and returns
' the names of those rules as text. ConsultaBloqueo reads the element type's definition to find
' its state table. It then loads the element's current state ids and reads the block lists kept
' for the requested new state. Each list is checked with ConsultaBloqueoContieneEstado. The result
' is a ", "-joined list of blocking column names, or an empty string when nothing blocks.
Imports System.Data
Imports System.Data.Common
Imports DataGridViewAutoFilter

Partial Public Class norlalor_evolution
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the names of the bloqueo_* columns whose id list contains one of the element's
    ''' current states. Types 11, 12, 13 and 15 add their own extra state column; every other type
    ''' uses only the active, fabrication and test states.
    ''' </summary>
    Private Function ConsultaBloqueo(ByVal id_elemento_general As Integer, id_ As Integer, nuevo_estado As Integer, tabla_estado_limitar As String, campo_limitado As String) As String

        ' A fresh query helper is built on each call from the form's current context fields.
        Dim Consultas As New ConsultasNorlalorWeldingBook(CStr(id_asunto_), _auth_id, CStr(id_cliente_), CStr(Me.id_ObraGenerica))

        Dim sSql As String = "SELECT * FROM gstpr_wm_elementos_generales WHERE id_elemento_general = " & id_elemento_general
        Dim tbl_elementos_generales As DataTable = Consultas.consulta_datatable(sSql)

        Dim campo_id As String
        Dim tabla As String
        Dim campo_id_estados As String

        ' When several definition rows come back, the last one's values are kept. When none come
        ' back, the variables stay Nothing, and Nothing concatenates as empty text in the SQL
        ' below.
        For Each x In tbl_elementos_generales.Rows
            campo_id = x("campo_id")
            tabla = x("tabla_estados")
            campo_id_estados = x("campo_id_estados")
        Next
        If id_elemento_general = 11 Then
            sSql = "SELECT et.id_estado_activo, et.id_estado_fabricacion, et.id_estado_ensayo, ep.id_estado_pintura FROM " & tabla & " as ep " & vbCrLf & "LEFT JOIN gstpr_wm_datos_estados_tramo as et on et.id_tramo=ep.id_tramo and et.f_eliminar IS NULL WHERE ep.f_eliminar IS NULL AND ep.id_tramo = " & id_
        ElseIf id_elemento_general = 12 Then
            sSql = "SELECT et.id_estado_activo, et.id_estado_fabricacion, et.id_estado_ensayo, ep.id_estado_tratamiento_termico FROM " & tabla & " as ep " & vbCrLf & "LEFT JOIN gstpr_wm_datos_estados_tramo as et on et.id_tramo=ep.id_tramo and et.f_eliminar IS NULL WHERE ep.f_eliminar IS NULL AND ep.id_tramo = " & id_
        ElseIf id_elemento_general = 13 Then
            sSql = "SELECT e.id_estado_ddcc FROM " & tabla & " as e WHERE e.f_eliminar IS NULL AND e.id_ddcc = " & id_
        ElseIf id_elemento_general = 15 Then
            sSql = "SELECT eu.id_estado_activo, eu.id_estado_fabricacion, eu.id_estado_ensayo, e.id_estado_end_requerido FROM " & tabla & " as e " & vbCrLf & "LEFT JOIN gstpr_wm_end_requeridos as r on r.id_end_requerido=e.id_end_requerido and r.f_eliminar IS NULL" & vbCrLf & "LEFT JOIN gstpr_wm_datos_estados_union as eu on eu.id_union=r.id_union and eu.f_eliminar IS NULL WHERE e.f_eliminar IS NULL AND e.id_end_requerido = " & id_
        Else
            ' Only this general branch uses campo_id as the key column; the typed branches fix
            ' their key column in the SQL itself.
            sSql = "SELECT id_estado_activo, id_estado_fabricacion, id_estado_ensayo FROM " & tabla & " WHERE f_eliminar IS NULL AND " & campo_id & " = " & id_
        End If

        Dim tbl_elem1 As New DataTable
        tbl_elem1 = Consultas.consulta_datatable(sSql)

        ' Builds a text such as ",id_estado_ddcc" so that the checks below can test which state
        ' columns the query returned.
        Dim list_campos As String = ""
        For Each x As DataColumn In tbl_elem1.Columns
            list_campos = list_campos & "," & x.ColumnName
        Next

        ' Guarantees the three common columns exist, so the name lookups further down cannot fail
        ' for type 13, whose query returns only id_estado_ddcc. The added columns hold nulls, so
        ' those states stay unset.
        If list_campos.Contains("id_estado_activo") = False Then tbl_elem1.Columns.Add("id_estado_activo")
        If list_campos.Contains("id_estado_fabricacion") = False Then tbl_elem1.Columns.Add("id_estado_fabricacion")
        If list_campos.Contains("id_estado_ensayo") = False Then tbl_elem1.Columns.Add("id_estado_ensayo")

        ' Holds one row per state column, with the column name in estado and the current value in
        ' id_estado. Both columns are untyped, so ids are kept as text and id_estado starts as
        ' DBNull.
        Dim tbl_estados As New DataTable
        tbl_estados.Columns.Add("estado")
        tbl_estados.Columns.Add("id_estado")
        For Each x As DataColumn In tbl_elem1.Columns
            tbl_estados.Rows.Add(x.ColumnName.ToString)
        Next

        ' With several result rows, a later non-null value overwrites an earlier one, and a null
        ' leaves it unchanged. With no rows, every id_estado stays DBNull and nothing can block.
        For Each row_ In tbl_elem1.Rows
            For Each add In tbl_estados.Rows
                If add("estado") = "id_estado_activo" And Not IsDBNull(row_("id_estado_activo")) Then add("id_estado") = row_("id_estado_activo")
                If add("estado") = "id_estado_fabricacion" And Not IsDBNull(row_("id_estado_fabricacion")) Then add("id_estado") = row_("id_estado_fabricacion")
                If add("estado") = "id_estado_ensayo" And Not IsDBNull(row_("id_estado_ensayo")) Then add("id_estado") = row_("id_estado_ensayo")

                ' The type-specific state is copied only for its own type, because that row exists
                ' in tbl_estados only when that type's query returned the column.
                If id_elemento_general = 11 Then
                    If add("estado") = "id_estado_pintura" And Not IsDBNull(row_("id_estado_pintura")) Then add("id_estado") = row_("id_estado_pintura")
                ElseIf id_elemento_general = 12 Then
                    If add("estado") = "id_estado_tratamiento_termico" And Not IsDBNull(row_("id_estado_tratamiento_termico")) Then add("id_estado") = row_("id_estado_tratamiento_termico")
                ElseIf id_elemento_general = 13 Then
                    If add("estado") = "id_estado_ddcc" And Not IsDBNull(row_("id_estado_ddcc")) Then add("id_estado") = row_("id_estado_ddcc")
                ElseIf id_elemento_general = 15 Then
                    If add("estado") = "id_estado_end_requerido" And Not IsDBNull(row_("id_estado_end_requerido")) Then add("id_estado") = row_("id_estado_end_requerido")
                End If
            Next
        Next

        Dim bloqueo As String = ""

        ' Each bloqueo_* column of the new state's row holds a comma-separated list of state ids,
        ' one list per kind of state.
        If id_elemento_general = 11 Then
            sSql = "SELECT bloqueo_estados_activos, bloqueo_estados_fabricacion, bloqueo_estados_ensayos, bloqueo_estados_pintura FROM " & tabla_estado_limitar & " WHERE " & campo_limitado & " = " & nuevo_estado
        ElseIf id_elemento_general = 12 Then
            sSql = "SELECT bloqueo_estados_activos, bloqueo_estados_fabricacion, bloqueo_estados_ensayos, bloqueo_estados_tratamiento_termico FROM " & tabla_estado_limitar & " WHERE " & campo_limitado & " = " & nuevo_estado
        ElseIf id_elemento_general = 13 Then
            sSql = "SELECT bloqueo_estados_activos, bloqueo_estados_fabricacion, bloqueo_estados_ensayos, bloqueo_estados_ddcc FROM " & tabla_estado_limitar & " WHERE " & campo_limitado & " = " & nuevo_estado
        ElseIf id_elemento_general = 15 Then
            ' Type 15 ignores tabla_estado_limitar and campo_limitado, and reads the test-state
            ' table keyed by the new state instead. It has no type-specific block column.
            sSql = "SELECT bloqueo_estados_activos, bloqueo_estados_fabricacion, bloqueo_estados_ensayos FROM gstpr_wm_estados_ensayos WHERE id_estado_ensayo = " & nuevo_estado
        Else
            sSql = "SELECT bloqueo_estados_activos, bloqueo_estados_fabricacion, bloqueo_estados_ensayos FROM " & tabla_estado_limitar & " WHERE " & campo_limitado & " = " & nuevo_estado
        End If

        Dim tbl_bloqueos As New DataTable

        tbl_bloqueos = Consultas.consulta_datatable(sSql)

        ' Walks the states in column order and appends each matching block name after ", ". A name
        ' is added once for every block row that matches.
        For Each x In tbl_estados.Rows
            If x("estado") = "id_estado_activo" And Not IsDBNull(x("id_estado")) Then
                For Each y As DataRow In tbl_bloqueos.Rows
                    ' The block list is read as comma-separated text and each entry is compared with the state id.
                    ' For example, with state 3 and a list of "1,3,5", the state blocks.
                    If ConsultaBloqueoContieneEstado(y.Item("bloqueo_estados_activos").ToString, x("id_estado")) Then
                        bloqueo = "bloqueo_estados_activos"
                    End If
                Next
            ElseIf x("estado") = "id_estado_fabricacion" And Not IsDBNull(x("id_estado")) Then
                For Each y As DataRow In tbl_bloqueos.Rows
                    If ConsultaBloqueoContieneEstado(y.Item("bloqueo_estados_fabricacion").ToString, x("id_estado")) Then
                        If bloqueo = "" Then
                            bloqueo = "bloqueo_estados_fabricacion"
                        Else
                            bloqueo = bloqueo & ", " & "bloqueo_estados_fabricacion"
                        End If
                    End If
                Next
            ElseIf x("estado") = IIf(id_elemento_general = 15, "id_estado_end_requerido", "id_estado_ensayo") And Not IsDBNull(x("id_estado")) Then
                For Each y As DataRow In tbl_bloqueos.Rows
                    If ConsultaBloqueoContieneEstado(y.Item("bloqueo_estados_ensayos").ToString, x("id_estado")) Then
                        If bloqueo = "" Then
                            bloqueo = "bloqueo_estados_ensayos"
                        Else
                            bloqueo = bloqueo & ", " & "bloqueo_estados_ensayos"
                        End If
                    End If
                Next
            End If

            If id_elemento_general = 11 Then
                If x("estado") = "id_estado_pintura" Then
                    For Each y As DataRow In tbl_bloqueos.Rows
                        ' No DBNull guard is needed here, because the helper returns False for a
                        ' null state.
                        If ConsultaBloqueoContieneEstado(y.Item("bloqueo_estados_pintura").ToString, x("id_estado")) Then
                            bloqueo = If(bloqueo = "", "", bloqueo & ", ") & "bloqueo_estados_pintura"
                        End If
                    Next
                End If
            End If

            If id_elemento_general = 12 Then
                If x("estado") = "id_estado_tratamiento_termico" Then
                    For Each y As DataRow In tbl_bloqueos.Rows
                        If ConsultaBloqueoContieneEstado(y.Item("bloqueo_estados_tratamiento_termico").ToString, x("id_estado")) Then
                            bloqueo = If(bloqueo = "", "", bloqueo & ", ") & "bloqueo_estados_tratamiento_termico"
                        End If
                    Next
                End If
            End If

            If id_elemento_general = 13 Then
                If x("estado") = "id_estado_ddcc" Then
                    For Each y As DataRow In tbl_bloqueos.Rows
                        If ConsultaBloqueoContieneEstado(y.Item("bloqueo_estados_ddcc").ToString, x("id_estado")) Then
                            bloqueo = "bloqueo_estados_ddcc"
                        End If
                    Next
                End If
            End If
        Next

        ' Example for type 11, with a fabrication state of 4 and a painting state of 2, checked
        ' against the lists "4,7" and "2". The result is "bloqueo_estados_fabricacion,
        ' bloqueo_estados_pintura".
        Return bloqueo

    End Function

    ''' <summary>
    ''' True when one comma-separated entry of the list equals the state id.
    ''' </summary>
    Private Function ConsultaBloqueoContieneEstado(ByVal lista As String, ByVal id_estado As Object) As Boolean
        ' A missing or DBNull state becomes empty text and never matches, even against an empty
        ' entry such as the middle of "1,,3".
        Dim buscado As String = If(id_estado Is Nothing OrElse IsDBNull(id_estado), "", id_estado.ToString.Trim)
        If buscado = "" Then Return False
        ' Entries are trimmed and compared whole, so state 3 matches " 3" but not "13". An empty
        ' list splits into one empty entry, which cannot equal a non-empty id.
        For Each parte As String In lista.Split(","c)
            If parte.Trim = buscado Then Return True
        Next
        Return False
    End Function
End Class
