' Duplicates the isometrics selected in the grid of the active tab. For each selected row it asks
' for a name, creates a new element under the parent whose id starts the tab name, records an
' initial state and copies the source's characteristics that have no deletion date. A cancelled or
' empty name stops the remaining rows.
Imports System.Runtime.InteropServices
Partial Public Class norlalor_evolution
    Inherits System.Windows.Forms.Form


    Private Sub Duplicar_isometrico(sender As Button, e As EventArgs)
        Dim clase As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim metodos As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim id_padre As Integer
        Dim id_nuevo_isometrico As Integer
        Dim id_isometrico As String
        Dim nombre_nuevo As String
        Dim values As DataGridView = New DataGridView()
        ' If the tab holds several grids, the last one found is used. The parent id is the first
        ' space-separated token of the tab name, so a tab named "42 Linea A" gives 42.
        For Each ctr As Control In ObtenerControles(Of DataGridView)(TCInicio.TabPages(TCInicio.SelectedIndex))
            If TypeOf ctr Is DataGridView Then
                values = CType(ctr, DataGridView)
                id_padre = CInt(TCInicio.TabPages(TCInicio.SelectedIndex).Name.Split(" "c)(0))
            End If
        Next
        ' If the tab has no grid, values stays the empty grid created above, so this branch
        ' reports that nothing is selected.
        If values.SelectedRows.Count = 0 Then
            MsgBox("No se ha seleccionado nada para duplicar el isométrico")
        Else
            For Each elemento As Object In values.SelectedRows
                id_isometrico = CStr((values.Rows(elemento.index).Cells("id_isometrico").Value))
                ' InputBox returns an empty string on cancel. If the user accepts the default text
                ' unchanged, that text becomes the name.
                nombre_nuevo = (InputBox("Seleccione nombre del nuevo isometrico", "NOMBRE NUEVO", "Introduce nombre"))
                If nombre_nuevo <> "" Then
                    ' The source id is passed along with the new name and parent. A positive
                    ' result is the new isometric's id.
                    id_nuevo_isometrico = metodos.wm_anadir_elemento(1, nombre_nuevo, id_padre, CInt(id_isometrico))
                    If id_nuevo_isometrico > 0 Then
                        metodos.wm_anadir_estado(1, id_nuevo_isometrico, 1, 1, 1, -1)
                        Dim dt As New DataTable
                        ' Only characteristic rows whose f_eliminar is null are read, and each one
                        ' is reinserted against the new id.
                        dt = clase.consulta_datatable("SELECT id_caracteristica, id_valor, valor FROM gstpr_wm_datos_caracteristicas_isometrico WHERE f_eliminar IS NULL AND id_isometrico = " & CInt(id_isometrico))
                        For Each dr As Object In dt.Rows
                            Dim id_caracteristica As Integer = dr("id_caracteristica")
                            Dim id_valor As String = dr("id_valor")
                            Dim valor As String = dr("valor")
                            metodos.wm_anadir_caracteristicas(1, id_nuevo_isometrico, id_caracteristica, id_valor, valor, 1)
                        Next
                        dt = Nothing
                    End If
                    ' wm_anadir_elemento returns 0 when its insert fails.
                    If id_nuevo_isometrico <= 0 Then
                        MsgBox("Error al generar el isométrico")
                    Else
                        MsgBox("El isométrico " & nombre_nuevo & " se ha generado correctamente")
                    End If
                Else
                    MsgBox("No se cumplen los requisitos para duplicar el isométrico")
                    Exit For
                End If
            Next
        End If
    End Sub
End Class
