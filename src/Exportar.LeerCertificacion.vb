' Saves attendance sheets and reads a certification workbook back into the production database.
' One routine saves the already open workbook xlsWB1 into a folder tree built from the contract
' and date fields of Form_Produccion. It then shuts down its Excel instance and registers the
' saved path through PartesPresenciaNorravex. The other routine lets the user pick a workbook,
' copies its Certificaciones sheet into memory and closes Excel. It then uses that copy to update
' open certification rows in gstpr_prod_not for the current id_asunto_.
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop
Imports System.IO
Imports System.Linq.Expressions
Imports MySqlConnector

Partial Public Class Exportar

    ''' <summary>
    ''' xlsWB1 and xlsApp1 must be open on entry; this routine closes both, so they must be reopened
    ''' before it can run again.
    ''' </summary>
    Private Sub guardar_parte_norravex_nuevo()
        Dim mes As String
        Dim nombres As String
        Dim ruta As String
        Dim partePresenciaNorravex As PartesPresenciaNorravex
        Dim id_parte_presencia As Integer

        If Not System.IO.Directory.Exists("C:\GESTION_DE_PPRODUCCION_SOLVIREL\PARTES NORRAVEX") Then
            System.IO.Directory.CreateDirectory("C:\GESTION_DE_PPRODUCCION_SOLVIREL\PARTES NORRAVEX")
        End If

        ' Slashes in the contract are replaced because they would split the folder name into
        ' nested paths; the file name uses the same replacement.
        If Not System.IO.Directory.Exists("C:\GESTION_DE_PPRODUCCION_SOLVIREL\PARTES NORRAVEX\" & Form_Produccion.contrato_parterepsol.Replace("/", "_")) Then
            System.IO.Directory.CreateDirectory("C:\GESTION_DE_PPRODUCCION_SOLVIREL\PARTES NORRAVEX\" & Form_Produccion.contrato_parterepsol.Replace("/", "_"))
        End If

        ' fecha_parterepsol is split on "-". The second piece is the month number given to
        ' MonthName, and the first piece follows it, so "AAAA-03-DD" gives the local name of
        ' March, a dash and "AAAA". A second piece outside 1 to 12 makes MonthName fail.
        mes = MonthName(Split(Form_Produccion.fecha_parterepsol, "-")(1)) + "-" + Split(Form_Produccion.fecha_parterepsol, "-")(0)
        If Not System.IO.Directory.Exists("C:\GESTION_DE_PPRODUCCION_SOLVIREL\PARTES NORRAVEX\" & Form_Produccion.contrato_parterepsol.Replace("/", "_") & "\" & mes) Then
            System.IO.Directory.CreateDirectory("C:\GESTION_DE_PPRODUCCION_SOLVIREL\PARTES NORRAVEX\" & Form_Produccion.contrato_parterepsol.Replace("/", "_") & "\" & mes)
        End If

        If Not System.IO.Directory.Exists("C:\GESTION_DE_PPRODUCCION_SOLVIREL\PARTES NORRAVEX\" & Form_Produccion.contrato_parterepsol.Replace("/", "_") & "\" & mes & "\" & Form_Produccion.fecha_parterepsol) Then
            System.IO.Directory.CreateDirectory("C:\GESTION_DE_PPRODUCCION_SOLVIREL\PARTES NORRAVEX\" & Form_Produccion.contrato_parterepsol.Replace("/", "_") & "\" & mes & "\" & Form_Produccion.fecha_parterepsol)
        End If
        ' Contract, supervisor, company, date and parte_supervisor are joined with dashes, and
        ' nombre_parte_B is appended with no separator.
        nombres = Form_Produccion.contrato_parterepsol.Replace("/", "_") & "-" & supervisor & "-" & empresa & "-" & Form_Produccion.fecha_parterepsol & "-" & parte_supervisor & nombre_parte_B
        ruta = "C:\GESTION_DE_PPRODUCCION_SOLVIREL\PARTES NORRAVEX\" & Form_Produccion.contrato_parterepsol.Replace("/", "_") & "\" & mes & "\" & Form_Produccion.fecha_parterepsol & "\" & nombres & ".xls"
        ' The file is saved before registration, so the path passed to añadir_datos_parte points
        ' at an existing file.
        xlsWB1.SaveAs(ruta)
        xlsWB1.Close()
        xlsApp1.Quit()
        partePresenciaNorravex = New PartesPresenciaNorravex(id_asunto_, _auth_id, id_cliente_)
        id_parte_presencia = partePresenciaNorravex.añadir_datos_parte(ruta, Form_Produccion.fecha_parterepsol, id_supervisor, id_contrato, empresa, ot_parte_presencia)

        ' The list is cleared only after añadir_datos_parte has received it, which leaves it empty
        ' for the next parte.
        ot_parte_presencia.Clear()

    End Sub

    Public Sub leer_Archivo_certificacion_norravex()
        Dim conexion_dd As Conexion
        Dim consulta As String
        Dim dataAdapter As MySqlDataAdapter
        Dim ultima_fila_certificacion As Integer
        Dim hoja_certificacion As Object
        Dim apli_certificacion As Object
        Dim libro_certificacion As Object
        Dim ruta_archivo_certificacion As String
        Dim rango As Excel.Range
        Dim rango_certificacion_Array As System.Array
        Dim certificaciones() As String
        Dim pos As Integer
        Dim estado As String
        Dim num_acta As String
        Dim descripcion As String
        Dim certificacion As String
        Dim nombre_certificacion As String
        Dim estado_norravex As String

        conexion_dd = New Conexion()

        apli_certificacion = CreateObject("Excel.Application")
        libro_certificacion = apli_certificacion.Workbooks.Add

        ' Cancelling the dialog closes the blank workbook and quits Excel, so no hidden instance
        ' is left running.
        If Form_Produccion.OpenFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
            libro_certificacion.Close(SaveChanges:=False)
            apli_certificacion.Quit()
            Exit Sub
        End If
        ruta_archivo_certificacion = Form_Produccion.OpenFileDialog1.FileName
        ' The chosen file is opened read-only with links updated and is never written.
        libro_certificacion = apli_certificacion.Workbooks.Open(ruta_archivo_certificacion, True, True)
        hoja_certificacion = apli_certificacion.Worksheets("Certificaciones")

        ' The last row is the last non-empty cell in column A, found by jumping up from row
        ' 1000000; rows with data only in other columns below it are ignored.
        ultima_fila_certificacion = hoja_certificacion.Range("A1000000").End(Excel.XlDirection.xlUp).Row

        ' Row 1 is skipped as a header. Because the range spans columns A to N, Value is a 1-based
        ' two-dimensional array whose row 1 is sheet row 2.
        rango = hoja_certificacion.Range(hoja_certificacion.Cells(2, 1), hoja_certificacion.Cells(ultima_fila_certificacion, 14))
        rango_certificacion_Array = rango.Value
        ' Index i holds array row i+1, so a match at index pos is read back at row pos+1; the
        ' final slot stays unfilled.
        ReDim certificaciones(0 To ultima_fila_certificacion - 1)


        For i = 0 To ultima_fila_certificacion - 2
            ' An empty column A cell inside the range gives Nothing here, which is kept as an
            ' empty string.
            certificaciones(i) = Convert.ToString(rango_certificacion_Array.GetValue(i + 1, 1))

        Next i
        ' Excel is closed before the database work, and the copied array stays usable afterwards.
        libro_certificacion.Close(SaveChanges:=False)
        apli_certificacion.Quit()

        If Not conexion_dd.isOpen Then conexion_dd.abrirConexion()
        ' Only rows of the current asunto that have a certification and no acta yet are
        ' candidates.
        consulta = "SELECT
id_not,
n_ot,
DATE_FORMAT(fecha,'%d/%m/%Y') AS fecha,
DATE_FORMAT(fecha_fin,'%d/%m/%Y') AS fecha_fin,
certificacion,
estado_norravex,
acta
FROM gstpr_prod_not
WHERE id_asunto= " & id_asunto_ & " AND acta IS NULL AND certificacion IS NOT NULL"
        dataAdapter = New MySqlDataAdapter(consulta, conexion_dd.conexion)
        tabla01.Clear()
        dataAdapter.Fill(tabla01)

        For Each temRow In tabla01.Rows

            certificacion = temRow("certificacion")
            ' Only the text before the first dash is matched against column A. A certificacion
            ' "C12-3" matches a cell "C12"; if that cell is on sheet row 5, pos is 3 and array row
            ' 4 is read.
            pos = Array.IndexOf(certificaciones, Split(certificacion, "-")(0))
            If Not pos = -1 Then
                estado = rango_certificacion_Array.GetValue(pos + 1, 13)
                num_acta = rango_certificacion_Array.GetValue(pos + 1, 2)
                descripcion = rango_certificacion_Array.GetValue(pos + 1, 3)
                nombre_certificacion = rango_certificacion_Array.GetValue(pos + 1, 1)
                ' Column H gives the status; an empty cell yields Nothing, which is stored as
                ' NULL.
                estado_norravex = rango_certificacion_Array.GetValue(pos + 1, 8)
                ' Column L gives the acta. An empty cell is Nothing, which VB treats as equal to
                ' "", so it becomes "0" and then NULL; a cell holding 0 is also stored as NULL.
                num_acta = IIf(rango_certificacion_Array.GetValue(pos + 1, 12) = "", "0", rango_certificacion_Array.GetValue(pos + 1, 12))
                ' The WHERE clause uses the full certificacion text, so every row sharing it is
                ' updated, including rows of other asuntos.
                consulta = "UPDATE gstpr_prod_not SET estado_norravex= @estado_norravex, acta= @acta WHERE certificacion = @certificacion"
                Using comando As New MySqlCommand(consulta, conexion_dd.conexion)
                    comando.Parameters.AddWithValue("@estado_norravex", IIf(IsNothing(estado_norravex), DBNull.Value, estado_norravex))
                    comando.Parameters.AddWithValue("@acta", IIf(num_acta = "0", DBNull.Value, num_acta))
                    comando.Parameters.AddWithValue("@certificacion", certificacion)
                    comando.ExecuteNonQuery()
                End Using
            End If

        Next

        ' The connection and COM references are released only after all updates are done.
        conexion_dd.cerrarConexion()
        hoja_certificacion = Nothing
        libro_certificacion = Nothing
        apli_certificacion = Nothing

    End Sub


End Class
