Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Text.RegularExpressions
Imports Microsoft.Office.Interop
Imports Renci.SshNet


Partial Public Class Exportar

    ''' <summary>
    ''' Loads the active sheet of a workbook the user picks into an array and closes Excel. Then,
    ''' for each data row, it writes a scheduling row into gstpr_prod_programacion_n1_n2 when the
    ''' row's start date equals one of two planning days derived from a typed load date. Orders not
    ''' yet in gstpr_prod_not for id_asunto_ are created first, but only if their row passed the
    ''' SOLVIREL filter.
    ''' </summary>
    Public Sub leer_fecha_programcion_Norravex()

        Dim c As New Conexion
        Dim consulta As String
        Dim dr As MySqlConnector.MySqlDataReader

        Dim app_excel = CreateObject("Excel.Application")
        Dim excel_workbok = app_excel.Workbooks.Add()

        ' Cancelling the dialog quits the Excel instance created above, and nothing is read or
        ' written.
        If Form_Produccion.OpenFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
            app_excel.Quit()
            Exit Sub
        End If
        Dim ruta_archivo As String = Form_Produccion.OpenFileDialog1.FileName

        ' The third argument opens the file read-only, so the chosen workbook is never changed.
        ' From here on the variable refers to the opened file, not the blank workbook.
        excel_workbok = app_excel.Workbooks.Open(ruta_archivo, True, True, , "")

        Dim hoja = excel_workbok.ActiveSheet

        Dim ultima_fila As New Integer
        Dim col_act As New Integer
        Dim col_desc As New Integer
        Dim col_coordinador As New Integer
        Dim col_num As New Integer
        Dim col_tag As New Integer
        Dim col_fecha_inicio_progr As New Integer
        Dim col_unidad As New Integer

        Dim values As Excel.Range
        Dim values_header As Excel.Range

        Dim fecha_critica_lector As Date
        Dim fecha_carga_replace As String
        Dim cadena() As String
        Dim arrayList As New ArrayList
        Dim arrayObject As Object

        ' This block has no Catch. A bad date, a missing header or an unreadable cell leaves the
        ' sub with the exception once Finally has closed Excel, before any database work starts.
        Try

        ' Finds the last used row of column A by jumping up from row 1,000,000. Data rows run from
        ' row 3 to that row.
        ultima_fila = hoja.Range("A1000000").End(Excel.XlDirection.xlUp).Row

        ' Rows 1 and 2 hold headers. The range starts at column 1, so a sheet column number is
        ' also the column index in the value array.
        values = hoja.Range(hoja.Cells(3, 1), hoja.Cells(ultima_fila, 27))

        Dim texto_fecha = InputBox("introduzca fecha de carga en formato yyyy-mm-dd", "N+1 y N+2", Format(Now(), "yyyy-MM-dd"))

        ' Parse throws on text it cannot read, including the empty string InputBox returns on
        ' Cancel.
        fecha_critica_lector = DateTime.Parse(texto_fecha)

        ' The typed text, not the parsed date, is what gets stored as fecha_carga, so it is saved
        ' exactly as entered.
        fecha_carga_replace = MySqlConnector.MySqlHelper.EscapeString(texto_fecha)

        ' Finds the last used column of header row 2 by jumping left from the sheet's final
        ' column.
        Dim ult_col = hoja.Range("XFD2").End(Excel.XlDirection.xlToLeft).column

        ' Headers are searched in rows 1 and 2. If a caption is not found, Find returns Nothing
        ' and reading Column throws, which ends the sub through the Finally below.
        values_header = hoja.range(hoja.Cells(1, 1), hoja.Cells(2, ult_col))

        col_coordinador = values_header.Find("COORDINADOR").Column

        col_num = values_header.Find("NUM. ST").Column

        col_desc = values_header.Find("DESCRIPCION").Column

        col_tag = values_header.Find("TAG").Column

        col_fecha_inicio_progr = values_header.Find("FECHA INICIO PROGR.").Column

        col_act = values_header.Find("T. ACT.").Column

        col_unidad = values_header.Find("UNIDAD").Column

        ' One slot per data row. With ultima_fila = 10, rows 3 to 10 give 8 entries, indices 0 to
        ' 7.
        ReDim cadena(ultima_fila - 3)

        ' Value copies the cells into a 1-based two-dimensional array. Sheet row r is array row r
        ' - 2, so loop index i reads array row i + 1.
        arrayObject = values.Value

        For i As Integer = 0 To ultima_fila - 3 Step 1

            ' Blank order cells leave Nothing in the slot, and the second loop skips those slots.
            cadena(i) = CStr(arrayObject(i + 1, col_num))

            ' A row passes only when its start date is later than the load date and its
            ' description contains SOLVIREL, case-sensitive. And evaluates both sides, so a blank
            ' description cell throws even when the date test fails.
            If arrayObject(i + 1, col_fecha_inicio_progr) > fecha_critica_lector And arrayObject(i + 1, col_desc).ToString.Contains("SOLVIREL") Then

                ' Stored quoted and escaped because the list feeds the SQL IN clause. The
                ' membership check further down builds the same form.
                arrayList.Add("'" & MySqlConnector.MySqlHelper.EscapeString(CStr(arrayObject(i + 1, col_num)) & "") & "'")

            End If


        Next


        Finally

        ' Runs on success and on error, and False discards any changes. Everything after this
        ' reads only the copied array.
        excel_workbok.Close(False)

        app_excel.Quit()

        End Try


        If c.isOpen = False Then
            c.abrirConexion()
        End If

        ' With no filtered rows the list becomes IN (NULL), which matches nothing. tabla01 then
        ' comes back empty, and every row falls to the creation branch, where it is skipped.
        consulta = "SELECT
id_not,
n_ot,
not_nueva,
MAX(orden) AS orden,
fecha,
fecha_fin,
certificacion
FROM gstpr_prod_not
WHERE fecha_eliminacion IS NULL AND n_ot IN (" & If(arrayList.Count = 0, "NULL", String.Join(", ", arrayList.ToArray())) & ") AND id_asunto= " & id_asunto_ & " GROUP BY id_not"


        Dim data_adap As New MySqlConnector.MySqlDataAdapter(consulta, c.conexion)

        ' Cleared first so tabla01 holds only this sheet's matches.
        tabla01.Clear()

        data_adap.Fill(tabla01)

        Dim arrayto_comp As New ArrayList

        ' Every insert below shares this transaction, and the Catch at the end rolls all of them
        ' back together.
        c.mytrans = c.conexion.BeginTransaction()

        Try

            For Each fila As DataRow In tabla01.Rows

                arrayto_comp.Add(fila.Item("n_ot"))

            Next

            ' Starts at -1 and is raised before the Nothing test, so it always equals the index of
            ' the current cadena entry, blank rows included.
            Dim posicion As Integer = -1

            For Each palabra As String In cadena

                posicion += 1

                If Not IsNothing(palabra) Then

                    Dim palabraStr = palabra.ToString()


                    Dim indice = posicion


                    ' The start date is formatted as yyyy-MM-dd to compare with the two planning
                    ' days. A blank cell gives "", which matches neither, so no scheduling row is
                    ' written for that row.
                    Dim fecha_num1_replace As String = If(IsNothing(arrayObject(indice + 1, col_fecha_inicio_progr)), "", Format(arrayObject(indice + 1, col_fecha_inicio_progr).Year, "0000") & "-" &
                        Format(arrayObject(indice + 1, col_fecha_inicio_progr).Month, "00") & "-" &
                        Format(arrayObject(indice + 1, col_fecha_inicio_progr).Day, "00"))


                    Dim tag_replace As String = MySqlConnector.MySqlHelper.EscapeString(CStr(arrayObject(indice + 1, col_tag)) & "")
                    Dim unidad_replace As String = MySqlConnector.MySqlHelper.EscapeString(CStr(arrayObject(indice + 1, col_unidad)) & "")
                    Dim cod_supervisor_replace As String = MySqlConnector.MySqlHelper.EscapeString(CStr(arrayObject(indice + 1, col_coordinador)) & "")

                    Dim descripcion_replace As String
                    Dim tipo_act As String
                    Dim dia_critico_num1 As String
                    Dim dia_critico_num2 As String
                    Dim n_ot_replace As String
                    Dim id_not_existe As Integer

                    ' These initializers reset both ids to 0 on every row, so a lookup with no
                    ' match stores 0 rather than the previous row's id.
                    Dim id_supervisor_replace As Integer = 0
                    Dim id_tipo_actividad As Integer = 0
                    Dim contrato_replace As String
                    Dim id_subasunto_replace As Integer


                    descripcion_replace = tag_replace & " " & MySqlConnector.MySqlHelper.EscapeString(CStr(arrayObject(indice + 1, col_desc)) & "")
                    tipo_act = MySqlConnector.MySqlHelper.EscapeString(CStr(arrayObject(indice + 1, col_act)) & "")

                    ' Planning day one is the day after the load date, moved to Monday when that
                    ' is a Saturday. Day two is the day after day one. A Friday load date gives
                    ' Monday and Tuesday; a Thursday one gives Friday and Saturday.
                    Dim dia_critico_num1_before As Date = If(fecha_critica_lector.AddDays(1).DayOfWeek = DayOfWeek.Saturday, fecha_critica_lector.AddDays(3), fecha_critica_lector.AddDays(1))

                    dia_critico_num1 = Format(dia_critico_num1_before.Year, "0000") & "-" &
                                     Format(dia_critico_num1_before.Month, "00") & "-" &
                                     Format(dia_critico_num1_before.Day, "00")

                    Dim dia_critico_num2_before As Date = dia_critico_num1_before.AddDays(1)

                    dia_critico_num2 = Format(dia_critico_num2_before.Year, "0000") & "-" &
                                     Format(dia_critico_num2_before.Month, "00") & "-" &
                                     Format(dia_critico_num2_before.Day, "00")

                    n_ot_replace = MySqlConnector.MySqlHelper.EscapeString(CStr(arrayObject(indice + 1, col_num)) & "")

                    ' For an already registered order, only a scheduling row is added. It fills
                    ' fecha_n1 or fecha_n2 depending on which planning day the start date equals,
                    ' and nothing is written when it matches neither.
                    If arrayto_comp.Contains(palabraStr) Then

                        ' Quotes are doubled for DataTable filter syntax, and the first matching
                        ' row supplies id_not.
                        Dim drs() As DataRow = tabla01.Select("n_ot='" & palabraStr.Replace("'", "''") & "'")

                        Dim indice_row = tabla01.Rows.IndexOf(drs(0))

                        id_not_existe = tabla01.Rows(indice_row).Item("id_not")


                        If fecha_num1_replace = dia_critico_num1 Then

                            consulta = "INSERT INTO gstpr_prod_programacion_n1_n2 (id_not, fecha_carga, fecha_n1, unidad, empleado_crea, fecha_crea) VALUES (" & id_not_existe & ", '" & fecha_carga_replace & "', '" & dia_critico_num1 & "', '" & unidad_replace & "', " & _auth_id & ", now())"
                            c.manipuladorDatos(consulta)

                        ElseIf fecha_num1_replace = dia_critico_num2 Then

                            consulta = "INSERT INTO gstpr_prod_programacion_n1_n2 (id_not, fecha_carga, fecha_n2, unidad, empleado_crea, fecha_crea) VALUES (" & id_not_existe & ", '" & fecha_carga_replace & "', '" & dia_critico_num2 & "', '" & unidad_replace & "', " & _auth_id & ", now())"
                            c.manipuladorDatos(consulta)

                        End If

                    Else

                        ' Unregistered orders are created only if they passed the sheet filter.
                        ' All other rows are skipped.
                        If arrayList.Contains("'" & MySqlConnector.MySqlHelper.EscapeString(palabraStr) & "'") Then

                            consulta = "SELECT id_supervisor FROM gstpr_prod_supervisores WHERE cod_supervisor = '" & cod_supervisor_replace & "'"
                            dr = c.consulta(consulta)

                            ' Each lookup keeps the value from the last row read.
                            While dr.Read
                                id_supervisor_replace = dr.Item("id_supervisor")

                            End While

                            dr.Close()


                            consulta = "SELECT id_tipo_actividad_cliente FROM gstpr_prod_tipo_actividad_cliente WHERE tipo_actividad_cliente = '" & tipo_act & "' AND id_cliente = 103"
                            dr = c.consulta(consulta)

                            While dr.Read
                                id_tipo_actividad = dr.Item("id_tipo_actividad_cliente")

                            End While

                            dr.Close()

                            consulta = "SELECT contrato FROM gstpr_prod_contrato_cliente WHERE id_asunto = " & id_asunto_
                            dr = c.consulta(consulta)

                            While dr.Read
                                contrato_replace = dr.Item("contrato")

                            End While

                            dr.Close()


                            consulta = "SELECT id_subasunto FROM subasuntos WHERE subasunto= 0 AND siglas_prev = '' AND siglas_post = '' AND id_asunto = " & id_asunto_
                            dr = c.consulta(consulta)

                            While dr.Read
                                id_subasunto_replace = dr.Item("id_subasunto")

                            End While

                            dr.Close()


                            ' The new order gets orden 1, and not_nueva is the order number with
                            ' "-1" appended. descripcion is the tag, a space, then the
                            ' description.
                            consulta = "INSERT INTO gstpr_prod_not (n_ot, orden, not_nueva, fecha, tag, id_asunto, contrato, id_supervisor, clasificacion_solvirel, id_subasunto, descripcion, tipo_actividad, id_tipo_not, fecha_creacion, id_empleado_creacion)
        VALUES ('" & n_ot_replace & "', 1, '" & n_ot_replace & "-1', '" & fecha_num1_replace & "', '" & tag_replace & "', " & id_asunto_ & ", '" & contrato_replace & "', " & id_supervisor_replace & ", 15, " & id_subasunto_replace & ", '" & descripcion_replace & "', " & id_tipo_actividad & ", 8, Now(), " & _auth_id & ")"

                            c.manipuladorDatos(consulta)

                            ' Read right after the insert, because the scheduling rows below must
                            ' point to the new id.
                            Dim id_agregar_n1_n2 As Integer = c.ultimo_id("gstpr_prod_not")

                            ' Recording the new order in tabla01 and arrayto_comp sends a repeated
                            ' order number later in the sheet into the existing-order branch. That
                            ' repeat gets a scheduling row but no second gstpr_prod_not insert.
                            Dim fila_nueva As DataRow = tabla01.NewRow()
                            fila_nueva("id_not") = id_agregar_n1_n2
                            fila_nueva("n_ot") = palabraStr
                            tabla01.Rows.Add(fila_nueva)
                            arrayto_comp.Add(palabraStr)

                            If fecha_num1_replace = dia_critico_num1 Then

                                consulta = "INSERT INTO gstpr_prod_programacion_n1_n2 (id_not, fecha_carga, fecha_n1, unidad, empleado_crea, fecha_crea) VALUES (" & id_agregar_n1_n2 & ", '" & fecha_carga_replace & "', '" & dia_critico_num1 & "', '" & unidad_replace & "', " & _auth_id & ", now())"
                                c.manipuladorDatos(consulta)

                            ElseIf fecha_num1_replace = dia_critico_num2 Then

                                consulta = "INSERT INTO gstpr_prod_programacion_n1_n2 (id_not, fecha_carga, fecha_n2, unidad, empleado_crea, fecha_crea) VALUES (" & id_agregar_n1_n2 & ", '" & fecha_carga_replace & "', '" & dia_critico_num2 & "', '" & unidad_replace & "', " & _auth_id & ", now())"
                                c.manipuladorDatos(consulta)


                            End If

                        End If

                    End If

                End If

            Next

            hoja = Nothing
            excel_workbok = Nothing
            app_excel = Nothing

            ' The commit happens only after every row has been processed.
            c.mytrans.Commit()
            c.cerrarConexion()

        Catch ex As Exception

            ' Shows the error, then the rollback removes every insert made during this run.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            c.mytrans.Rollback()
            c.cerrarConexion()

        End Try


    End Sub


End Class
