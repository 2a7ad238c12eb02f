' Reads the "Hoja1" sheet of a user-chosen Excel workbook and uses it to fill description,
' activity type and state on gstpr_prod_not rows for the current id_asunto_. Column 28 of each
' sheet row is matched against n_ot. For matches, columns 9, 30 and 19 supply the description, the
' chapter and the state. The chapter is turned into an id through
' gstpr_prod_tipo_actividad_cliente before each UPDATE. Excel is closed before the database work
' begins.
Imports DataGridViewAutoFilter
Imports System.Data.SqlClient
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class Exportar
    Sub leer_carga_trabajo_Norravex()
        Dim c As New Conexion
        Dim dr As MySqlConnector.MySqlDataReader
        Dim objWorkExcel As Object
        Dim objWorkBook As Object
        Dim objWorkSheets As Object
        Dim nombre As String
        Dim filas As Integer
        Dim o_t() As String
        Dim rango As Excel.Range
        objWorkExcel = CreateObject("Excel.Application")
        objWorkBook = objWorkExcel.Workbooks.Add
        ' Cancelling the dialog quits Excel and leaves the database untouched.
        If Form_Produccion.OpenFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
            objWorkExcel.Quit()
            Exit Sub
        End If
        nombre = Form_Produccion.OpenFileDialog1.FileName ' selecionamos documento 
        objWorkBook = objWorkExcel.Workbooks.Open(nombre, True, True, , "")
        objWorkSheets = objWorkExcel.Worksheets("Hoja1")
        ' Finds the last filled row by going up column A, so filas includes the header row.
        filas = objWorkSheets.Range("A1000000").End(Excel.XlDirection.xlUp).Row

        ' Starts at row 2 to skip the header. Value gives a 1-based two-dimensional array.
        rango = objWorkSheets.Range(objWorkSheets.Cells(2, 1), objWorkSheets.Cells(filas, 35))
        Dim obj As Array = rango.Value
        ReDim o_t(filas - 1)
        ' Slot i holds array row i+1. With filas = 11, o_t(0..9) come from array rows 1..10, and
        ' the last slot stays Nothing.
        For i As Integer = 0 To filas - 2
            o_t(i) = CStr(obj(i + 1, 28))
        Next
        objWorkBook.Close(SaveChanges:=False)
        objWorkExcel.Quit()
        If c.isOpen = False Then
            c.abrirConexion()
        End If
        Dim q = "SELECT
id_not,
n_ot,
MAX(orden) AS orden,
certificacion,
descripcion,
tipo_actividad
FROM gstpr_prod_not
WHERE (descripcion IS NULL OR tipo_actividad IS NULL OR estado_ot <> 'TT') AND id_asunto= " & id_asunto_ & " GROUP BY id_not"
        Dim da As New MySqlConnector.MySqlDataAdapter(q, c.conexion)
        ' Clearing first means only this query's rows are iterated.
        tabla01.Clear()
        da.Fill(tabla01)
        Dim row
        Dim texto_actividad, descripcion, capitulo, estado_ot As String
        Dim n_ot As String
        Dim id_not As Integer
        Try
        For Each row In tabla01.Rows
            n_ot = row("n_ot")
            id_not = row("id_not")
            ' IndexOf returns the first match, so for a repeated order number only its first sheet
            ' row is used.
            Dim pos As Integer = Array.IndexOf(o_t, n_ot)
            If Not pos = -1 Then
                texto_actividad = CStr(obj(pos + 1, 28))
                descripcion = CStr(obj(pos + 1, 9))
                capitulo = CStr(obj(pos + 1, 30))
                estado_ot = CStr(obj(pos + 1, 19))
                Dim id_tipo_act As Integer = 0
                q = "SELECT id_tipo_actividad_cliente FROM gstpr_prod_tipo_actividad_cliente WHERE tipo_Actividad_cliente = @capitulo"
                Dim da2 As New MySqlConnector.MySqlDataAdapter(q, c.conexion)
                Dim cmd As New MySqlConnector.MySqlCommand(q, c.conexion)
                cmd.Parameters.AddWithValue("@capitulo", capitulo)
                dr = cmd.ExecuteReader()
                ' With several matches the last id wins. With none, 0 remains and is stored as
                ' NULL below.
                While dr.Read
                    id_tipo_act = dr.Item("id_tipo_actividad_cliente")
                End While
                dr.Close()
                q = "UPDATE gstpr_prod_not SET descripcion= @descripcion, tipo_actividad= @tipo_actividad, estado_ot= @estado_ot WHERE id_not= " & id_not
                Dim cmd2 As New MySqlConnector.MySqlCommand(q, c.conexion)
                ' A missing description becomes NULL, and apostrophes are removed.
                cmd2.Parameters.AddWithValue("@descripcion", If(IsNothing(descripcion), CObj(DBNull.Value), descripcion.Replace("'", "")))
                cmd2.Parameters.AddWithValue("@tipo_actividad", If(id_tipo_act = 0, CObj(DBNull.Value), CStr(id_tipo_act)))
                ' A state of "0" is stored as NULL, and an empty cell as an empty string.
                cmd2.Parameters.AddWithValue("@estado_ot", If(estado_ot = "0", CObj(DBNull.Value), If(estado_ot, "")))
                cmd2.ExecuteNonQuery()
            End If

        Next
        Finally
            If dr IsNot Nothing Then dr.Close()
            c.cerrarConexion()
        End Try

        objWorkSheets = Nothing
        objWorkBook = Nothing
        objWorkExcel = Nothing
    End Sub
End Class
