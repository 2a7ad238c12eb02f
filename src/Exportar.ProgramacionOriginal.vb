' Reads a work-order planning workbook chosen by the user and records N1/N2 schedule dates for its
' SOLVIREL orders in MySQL. A single method loads the sheet through late-bound Excel COM and reads
' the certification date from cell A1. It keeps only the rows dated after that date and closes
' Excel before any database work starts. It then looks up which of those orders already exist in
' gstpr_prod_not for id_asunto_. Inside one transaction it adds a schedule row for each of them,
' first creating the gstpr_prod_not row when the order is not stored yet.
Imports System.IO
Imports MySqlConnector
Imports Renci.SshNet

Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Exportar


    Sub excel_carga_soportes_standart()
    End Sub


    Sub leer_fecha_programcion_Norravex_original()
        Dim c As New Conexion

        Dim dr As MySqlDataReader
        Dim range As Excel.Range

        Dim oApp As Object = CreateObject("Excel.Application")
        Dim oBook As Object = oApp.Workbooks.Add
        Dim oSheet As Object

        'OPEN EXCEL FILE
        With Form_Produccion.OpenFileDialog1
            ' Cancelling the dialog quits the Excel instance started above, so no hidden process
            ' is left running.
            If .ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
                oApp.Quit()
                Exit Sub
            End If
        End With
        Dim filePath As String = Form_Produccion.OpenFileDialog1.FileName

        ' The workbook is opened read-only with link updates on, so the file on disk is never
        ' changed.
        oBook = oApp.Workbooks.Open(filePath, True, True, , "")
        oSheet = oBook.ActiveSheet

        ' Scans up from row 1,000,000 to the last filled cell in column A. Rows 1 and 2 hold the
        ' date and headers, so data starts at row 3.
        Dim total_rows As Integer = oSheet.Range("A1000000").End(Excel.XlDirection.xlUp).Row

        range = oSheet.Range(oSheet.Cells(3, 1), oSheet.Cells(total_rows, 27))

        ' A1 must read like "label: MM/DD/YYYY time". Text after the first colon is split on
        ' slashes, and the year part is cut at its first space.
        Dim m_mes As String = oSheet.cells(1, 1).value.ToString.Split(":")(1).Split("/")(0)
        Dim m_dia As String = oSheet.cells(1, 1).value.ToString.Split(":")(1).Split("/")(1)
        Dim m_ano As String = oSheet.cells(1, 1).value.ToString.Split(":")(1).Split("/")(2).Split(" ")(0)
        ' The yyyy-m-d string is converted implicitly to a Date. A text that is not a valid date
        ' throws here, outside the Try block.
        Dim fecha_certificacion As Date = m_ano & "-" & m_mes & "-" & m_dia

        Dim fecha_visible_entrada As String = Format(fecha_certificacion.Year, "0000") & "-" & Format(fecha_certificacion.Month, "00") & "-" & Format(fecha_certificacion.Day, "00")

        Dim last_not_null As Integer = oSheet.Range("XFD2").End(Excel.XlDirection.xlToLeft).column

        Dim TIPO_VALORES_FILTRO As Excel.Range = oSheet.range(oSheet.Cells(2, 1), oSheet.Cells(2, last_not_null))
        ' The column of the COORDINADOR header in row 2 is where the coordinator code is read for
        ' each row. If the header is missing, Find returns Nothing and .Column throws.
        Dim fecha_planeada As Integer = TIPO_VALORES_FILTRO.Find("COORDINADOR", , , , , Excel.XlSearchDirection.xlNext).Column

        Dim valores As Array = range.Value

        ' Holds one slot per data row. Slot x maps to row x+1 of the 1-based Value array, which is
        ' sheet row x+3. With total_rows = 10 there are 8 slots, covering sheet rows 3 to 10.
        Dim valores_ot(total_rows - 3) As String

        Dim order_ot As New ArrayList

        Dim x As Integer
        For x = 0 To total_rows - 3
            If valores(x + 1, 1) Is Nothing Then Continue For

            valores_ot(x) = valores(x + 1, 1).ToString

            ' Column 9 is compared as a date and must be later than the A1 date. Column 5 must
            ' contain SOLVIREL. Only such rows enter order_ot, already quoted and escaped for the
            ' IN list.
            If valores(x + 1, 9) > fecha_certificacion And valores(x + 1, 5).ToString.Contains("SOLVIREL") Then
                order_ot.Add("'" & MySqlHelper.EscapeString(valores(x + 1, 1).ToString) & "'")
            End If

        Next

        ' The workbook is closed unsaved and Excel quits before the database is touched. From here
        ' on only the valores array is used.
        With oApp
            oBook.Close(SaveChanges:=False)
            .Quit()
        End With

        If Not c.isOpen Then
            c.abrirConexion()
        End If


        Dim qry As String
        ' An empty order_ot gives IN (NULL), which matches no row. The create branch below also
        ' needs order_ot, so an empty filter inserts nothing.
        qry = "SELECT
id_not,
n_ot,
not_nueva,
MAX(orden) AS orden,
fecha,
fecha_fin,
certificacion
FROM gstpr_prod_not
WHERE fecha_eliminacion IS NULL AND n_ot IN (" & If(order_ot.Count = 0, "NULL", String.Join(", ", order_ot.ToArray)) & ") AND id_asunto= " & id_asunto_ & " GROUP BY id_not"

        Dim da01 = New MySqlDataAdapter(qry, c.conexion)
        tabla01.Clear()
        da01.Fill(tabla01)


        Dim id_otp As New ArrayList
        Dim ot_creadas As New ArrayList
        ' Every insert below runs on this one transaction. The commit happens only after the whole
        ' loop finishes.
        c.mytrans = c.conexion.BeginTransaction

        Try
            For Each row In tabla01.Rows
                id_otp.Add(row("n_ot"))
            Next

            For Each Item In valores_ot
                If Not IsNothing(Item) Then

                    Dim vv = Item.ToString
                    ' IndexOf returns the first slot holding this value, so a repeated order
                    ' number always reads the cells of its first row.
                    Dim index As Integer = Array.IndexOf(valores_ot, vv)

                    Dim n_ot As String = valores(index + 1, 1)
                    ' Column 9 must hold a Date for the .Year/.Month/.Day calls. This date becomes
                    ' the fecha of a newly created order.
                    Dim fecha_carga As String = Format(valores(index + 1, 9).Year, "0000") & "-" & Format(valores(index + 1, 9).Month, "00") & "-" & Format(valores(index + 1, 9).Day, "00")
                    Dim tag As String = valores(index + 1, 3)

                    Dim coordinador As String = valores(index + 1, fecha_planeada)
                    Dim observaciones As String = tag & " " & valores(index + 1, 5)
                    Dim tipo_actividad As String = valores(index + 1, 2)

                    ' N1 is the day after certification, unless that day is a Saturday. Then N1
                    ' moves to Monday and N2 is the day after N1. Friday gives Monday and Tuesday;
                    ' Thursday gives Friday and Saturday.
                    Dim fecha_n1 As Date = IIf(fecha_certificacion.AddDays(1).DayOfWeek = DayOfWeek.Saturday, fecha_certificacion.AddDays(3), fecha_certificacion.AddDays(1))
                    Dim fre_1 As String = Format(fecha_n1.Year, "0000") & "-" & Format(fecha_n1.Month, "00") & "-" & Format(fecha_n1.Day, "00")
                    Dim fecha_n2 As Date = fecha_n1.AddDays(1)
                    Dim fre_2 As String = Format(fecha_n2.Year, "0000") & "-" & Format(fecha_n2.Month, "00") & "-" & Format(fecha_n2.Day, "00")


                    If Not c.isOpen Then
                        c.abrirConexion()
                    End If


                    ' id_otp was filled only from orders that passed the filter, so this branch
                    ' covers filtered orders already stored for id_asunto_.
                    If id_otp.Contains(vv) Then
                        ' Single quotes are doubled for the DataTable filter expression. The first
                        ' matching row supplies id_not.
                        Dim array_find() As DataRow = tabla01.Select("n_ot='" & vv.Replace("'", "''") & "'")
                        Dim ind As Integer = tabla01.Rows.IndexOf(array_find(0))
                        Dim id_not As Integer = tabla01.Rows(ind)("id_not")

                        If Not c.isOpen Then
                            c.abrirConexion()
                        End If

                        ' fecha_carga in the schedule table is the A1 certification date, not the
                        ' row's column 9 date.
                        qry = "INSERT INTO gstpr_prod_programacion_n1_n2 (id_not, fecha_carga, fecha_n1, fecha_n2, empleado_crea, fecha_crea) VALUES (" & id_not & ", '" & fecha_visible_entrada & "', '" & fre_1 & "', '" & fre_2 & "', " & _auth_id & ", now())"
                        c.manipuladorDatos(qry)

                    Else

                        ' ot_creadas stops the same new order from being created twice when it
                        ' appears on several rows. Stored orders are not tracked this way, so each
                        ' of their occurrences adds a schedule row.
                        If order_ot.Contains("'" & MySqlHelper.EscapeString(vv) & "'") AndAlso Not ot_creadas.Contains(vv) Then
                            Dim id_supervisor_1, id_par, tipo_actividad_id_clte, ult_id_not As Integer
                            Dim id_contrato As String
                            id_supervisor_1 = 0 : tipo_actividad_id_clte = 0
                            Dim qry_ext As String = "SELECT id_supervisor FROM gstpr_prod_supervisores WHERE cod_supervisor = '" & MySqlHelper.EscapeString(If(coordinador, "")) & "'"
                            dr = c.consulta(qry_ext)
                            ' Each lookup keeps the last row read. On no match, the variable stays
                            ' 0/Nothing.
                            While dr.Read()
                                id_supervisor_1 = dr("id_supervisor")
                            End While
                            dr.Close()


                            ' Activity types are looked up only for client 103.
                            qry_ext = "SELECT id_tipo_actividad_cliente FROM gstpr_prod_tipo_actividad_cliente WHERE tipo_actividad_cliente = '" & MySqlHelper.EscapeString(If(tipo_actividad, "")) & "' AND id_cliente = 103"
                            dr = c.consulta(qry_ext)
                            While dr.Read()
                                tipo_actividad_id_clte = dr("id_tipo_actividad_cliente")
                            End While
                            dr.Close()

                            qry_ext = "SELECT contrato FROM gstpr_prod_contrato_cliente WHERE id_asunto = " & id_asunto_
                            dr = c.consulta(qry_ext)
                            While dr.Read()
                                id_contrato = dr("contrato")
                            End While
                            dr.Close()

                            ' Picks the subasunto of this asunto whose subasunto is 0 and whose
                            ' two siglas fields are empty.
                            qry_ext = "SELECT id_subasunto FROM subasuntos WHERE subasunto= 0 AND siglas_prev = '' AND siglas_post = '' AND id_asunto = " & id_asunto_
                            dr = c.consulta(qry_ext)
                            While (dr.Read())
                                id_par = dr("id_subasunto")
                            End While
                            dr.Close()

                            ' The new order gets orden 1 and not_nueva set to the order number
                            ' plus "-1". Its description is tag plus column 5, with fixed codes 15
                            ' and 8. Any lookup that found nothing is written as 0 or an empty
                            ' string.
                            qry = "INSERT INTO gstpr_prod_not (n_ot, orden, not_nueva, fecha, tag, id_asunto, contrato, id_supervisor, clasificacion_solvirel, id_subasunto, descripcion, tipo_actividad, id_tipo_not, fecha_creacion, id_empleado_creacion)
        VALUES ('" & MySqlHelper.EscapeString(If(n_ot, "")) & "', 1, '" & MySqlHelper.EscapeString(If(n_ot, "")) & "-1', '" & fecha_carga & "', '" & MySqlHelper.EscapeString(If(tag, "")) & "', " & id_asunto_ & ", '" & MySqlHelper.EscapeString(If(id_contrato, "")) & "', " & id_supervisor_1 & ", 15, " & id_par & ", '" & MySqlHelper.EscapeString(observaciones) & "', " & tipo_actividad_id_clte & ", 8, Now(), " & _auth_id & ")"
                            c.manipuladorDatos(qry)

                            ' The id returned by c.ultimo_id for gstpr_prod_not becomes the id_not
                            ' of the schedule row inserted next.
                            ult_id_not = c.ultimo_id("gstpr_prod_not")
                            ot_creadas.Add(vv)

                            If Not c.isOpen Then
                                c.abrirConexion()
                            End If


                            qry = "INSERT INTO gstpr_prod_programacion_n1_n2 (id_not, fecha_carga, fecha_n1, fecha_n2, empleado_crea, fecha_crea) VALUES (" & ult_id_not & ", '" & fecha_visible_entrada & "', '" & fre_1 & "', '" & fre_2 & "', " & _auth_id & ", now())"
                            c.manipuladorDatos(qry)

                        End If

                    End If

                End If
            Next

            ' Drops the COM references so the Excel objects can be released.
            oSheet = Nothing
            oBook = Nothing
            oApp = Nothing

            c.mytrans.Commit()
            c.cerrarConexion()

        Catch ex As Exception
            ' An error from any query undoes every insert made in this run.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            c.mytrans.Rollback()
            c.cerrarConexion()
        End Try

    End Sub


End Class
