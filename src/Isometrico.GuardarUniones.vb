' Saves every row of DataGridView1 as a union record of the isometric chosen in ComboBox1,
' inserting rows whose code is new and updating those that already exist. It first looks up the
' isometric's latest revision id, then for each row turns the grid cells into ids, with -1 meaning
' "no value" and written as NULL. It computes equivalent inches from the coefficient and diameter
' tables, choosing the query by union type. The shared cnx connection handles the revision and
' existence lookups, while a new Conexion per row handles the coefficient lookup and the write.
Imports MySqlConnector

Partial Public Class Isometrico
    Inherits System.Windows.Forms.Form

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        Try
            ' Stays -1 when the isometric has no revision, so id_revision_creacion is written as
            ' NULL.
            Dim rev As Integer = -1
            If Not cnx.isOpen Then cnx.abrirConexion()
            ' Sorting by revision descending with LIMIT 1 returns only the id_revision of the
            ' highest revision number.
            Dim consultarevision As String = "SELECT revision AS revis, id_revision FROM gstpr_iso_revision WHERE id_isometrico= " & ComboBox1.SelectedValue & " ORDER BY revision DESC LIMIT 1"
            Dim consultarevisionreader As MySqlDataReader = cnx.consulta(consultarevision)
            Dim contadorrevisiones As Integer = 0
            Do While consultarevisionreader.Read()
                rev = consultarevisionreader.Item("id_revision")
            Loop
            consultarevisionreader.Close()
            cnx.cerrarConexion()
            For Each item In DataGridView1.Rows
                ' Every row gets the same picker date, and it is only used by the INSERT as
                ' fecha_creacion.
                Dim dateagenda As Date = DateTimePicker26.Value
                Dim cod_union As String = IIf(IsNothing(DataGridView1.Rows(item.index).Cells(0).Value).ToString, -1, DataGridView1.Rows(item.index).Cells(0).Value)

                Dim id_isometrico As Long = ComboBox1.SelectedValue
                ' Each visible cell from 1 to 8 is paired with a hidden id cell from 9 to 16. If
                ' the visible text is empty or the id cell holds nothing, the value becomes -1.
                ' For example, an empty diameter text gives -1, which becomes NULL in the SQL.
                Dim id_diametro As Long = IIf(DataGridView1.Rows(item.index).Cells(1).Value.ToString = "", -1, IIf(IsNothing(DataGridView1.Rows(item.index).Cells(9).Value), -1, DataGridView1.Rows(item.index).Cells(9).Value))
                Dim id_tipo_union As Long = IIf(DataGridView1.Rows(item.index).Cells(2).Value.ToString = "", -1, IIf(IsNothing(DataGridView1.Rows(item.index).Cells(10).Value), -1, DataGridView1.Rows(item.index).Cells(10).Value))
                Dim id_zona_trabajo As Long = IIf(DataGridView1.Rows(item.index).Cells(3).Value.ToString = "", -1, IIf(IsNothing(DataGridView1.Rows(item.index).Cells(11).Value), -1, DataGridView1.Rows(item.index).Cells(11).Value))
                Dim id_schedule As Long = IIf(DataGridView1.Rows(item.index).Cells(4).Value.ToString = "", -1, IIf(IsNothing(DataGridView1.Rows(item.index).Cells(12).Value), -1, DataGridView1.Rows(item.index).Cells(12).Value))
                Dim id_rating As Long = IIf(DataGridView1.Rows(item.index).Cells(5).Value.ToString = "", -1, IIf(IsNothing(DataGridView1.Rows(item.index).Cells(13).Value), -1, DataGridView1.Rows(item.index).Cells(13).Value))
                Dim id_material As Long = IIf(DataGridView1.Rows(item.index).Cells(6).Value.ToString = "", -1, IIf(IsNothing(DataGridView1.Rows(item.index).Cells(14).Value), -1, DataGridView1.Rows(item.index).Cells(14).Value))
                Dim id_circuito As Long = IIf(DataGridView1.Rows(item.index).Cells(7).Value.ToString = "", -1, IIf(IsNothing(DataGridView1.Rows(item.index).Cells(15).Value), -1, DataGridView1.Rows(item.index).Cells(15).Value))
                ' This string goes into the spool column. The computed Decimal
                ' pulgadas_equivalente is what fills the pulgadas_equivalentes column.
                Dim pulgadas_equivalentes As String = IIf(DataGridView1.Rows(item.index).Cells(8).Value.ToString = "", -1, IIf(IsNothing(DataGridView1.Rows(item.index).Cells(16).Value), -1, DataGridView1.Rows(item.index).Cells(16).Value))

                If Not cnx.isOpen Then cnx.abrirConexion()
                Dim consultaexist As String = "SELECT id_union FROM gstpr_iso_union WHERE id_isometrico = " & ComboBox1.SelectedValue & " AND cod_union = '" & MySqlHelper.EscapeString(cod_union) & "'"
                ' This reader stays open on cnx until the insert/update decision. The coefficient
                ' lookups in between therefore run on the separate conn.
                Dim consultaexistreader As MySqlDataReader = cnx.consulta(consultaexist)

                'CODIGO INTRODUCIDO PARA REALIZAR LA OPERACION DE PULGADAS EQUIVALENTES SI EL CASO LO REQUIRIESE
                Dim conn As New Conexion
                Dim consultacoefdiam As String = ""
                ' Stays 0 when no branch below matches or the query returns no row. In that case
                ' the UPDATE writes NULL but the INSERT writes 0.
                Dim pulgadas_equivalente As Decimal = 0
                Dim diam As Decimal = 0

                ' Union types 1 and 7 look up a coefficient by type, diameter and schedule, and
                ' the result is coefficient × diametro_centesimal. A NULL coefficient counts as 1.
                ' For example, 1.5 × 4.00 gives 6.00. If several rows come back, the last one read
                ' wins.
                If id_tipo_union = 1 Or id_tipo_union = 7 Then
                    If conn.isOpen = False Then conn.abrirConexion()
                    consultacoefdiam = "SELECT c.coeficiente, d.diametro_centesimal FROM gstpr_calidad_coeficientes_equivalentes AS c
                LEFT JOIN gstpr_iso_diametros AS d ON d.id_diametro=c.id_diametro
                WHERE c.id_tipo_union= " & id_tipo_union & " AND c.id_diametro= " & id_diametro & " AND c.id_sch= " & id_schedule
                    Dim readerconsultacoefdiam As MySqlDataReader = conn.consulta(consultacoefdiam)
                    While readerconsultacoefdiam.Read
                        diam = readerconsultacoefdiam.Item("diametro_centesimal")
                        pulgadas_equivalente = IIf(IsDBNull(readerconsultacoefdiam.Item("coeficiente")), 1, readerconsultacoefdiam.Item("coeficiente")) * diam
                    End While
                    readerconsultacoefdiam.Close()
                    conn.cerrarConexion()

                ElseIf (id_tipo_union = 8 Or id_tipo_union = 9 Or id_tipo_union = 10 Or id_tipo_union = 13 Or id_tipo_union = 14) And Not id_rating = -1 Then
                    ' Types 8, 9, 10, 13 and 14 with a rating take the coefficient by type and
                    ' rating. The diameter comes from a subquery on the row's id_diametro. For
                    ' example, a coefficient of 2 with a diameter of 3.00 gives 6.00.
                    If conn.isOpen = False Then conn.abrirConexion()
                    consultacoefdiam = "SELECT c.coeficiente,
                    (SELECT d.diametro_centesimal 
                    FROM gstpr_iso_diametros AS d 
                    WHERE d.id_diametro= " & id_diametro & ") AS diametro_centesimal
                    FROM gstpr_calidad_coeficientes_equivalentes AS c 
                    WHERE c.id_tipo_union= " & id_tipo_union & " AND c.id_rating= " & id_rating
                    Dim readerconsultacoefdiam As MySqlDataReader = conn.consulta(consultacoefdiam)
                    While readerconsultacoefdiam.Read
                        diam = readerconsultacoefdiam.Item("diametro_centesimal")
                        pulgadas_equivalente = IIf(IsDBNull(readerconsultacoefdiam.Item("coeficiente")), 1, readerconsultacoefdiam.Item("coeficiente")) * diam
                    End While
                    readerconsultacoefdiam.Close()
                    conn.cerrarConexion()
                ElseIf id_rating = -1 Then
                    ' Reached when there is no rating and the type is not 1 or 7, including types
                    ' 8 to 14 without a rating. The equivalent inches are then just the diameter.
                    ' Any other type that has a rating matches no branch and keeps 0.
                    If conn.isOpen = False Then conn.abrirConexion()
                    consultacoefdiam = "SELECT d.diametro_centesimal FROM gstpr_iso_diametros AS d 
                WHERE d.id_diametro= " & id_diametro
                    Dim readerconsultacoefdiam As MySqlDataReader = conn.consulta(consultacoefdiam)
                    While readerconsultacoefdiam.Read
                        diam = readerconsultacoefdiam.Item("diametro_centesimal")
                        pulgadas_equivalente = diam
                    End While
                    readerconsultacoefdiam.Close()
                    conn.cerrarConexion()
                End If

                ' No existing union with this cod_union in the isometric, so a new record is
                ' inserted.
                If consultaexistreader.HasRows = False Then
                    consultaexistreader.Close()
                    cnx.cerrarConexion()
                    If conn.isOpen = False Then conn.abrirConexion()
                    ' The short date string is parsed with '%d/%m/%Y', so it relies on the current
                    ' culture writing day/month/year. Replacing commas turns a decimal like 6,5
                    ' into 6.5 for SQL.
                    consultacoefdiam = "INSERT INTO gstpr_iso_union (cod_union, id_isometrico, id_diametro, id_tipo_union, id_zona_trabajo, id_schedule, id_rating, id_material, id_circuito, fecha_creacion, id_revision_creacion, spool, pulgadas_equivalentes) 
VALUES ('" & MySqlHelper.EscapeString(cod_union) & "', " & IIf(id_isometrico = -1, "Null", id_isometrico) & ", " & IIf(id_diametro = -1, "Null", id_diametro) & ", " & IIf(id_tipo_union = -1, "Null", id_tipo_union) & ", " & IIf(id_zona_trabajo = -1, "Null", id_zona_trabajo) & ", " & IIf(id_schedule = -1, "Null", id_schedule) & ", " & IIf(id_rating = -1, "Null", id_rating) & ", " & IIf(id_material = -1, "Null", id_material) & ", " & IIf(id_circuito = -1, "Null", id_circuito) & ", STR_TO_DATE('" & dateagenda.ToShortDateString() & "', '%d/%m/%Y'), " & IIf(rev = -1, "Null", rev) & ", '" & MySqlHelper.EscapeString(pulgadas_equivalentes) & "', " & pulgadas_equivalente.ToString.Replace(",", ".") & ")"
                    conn.manipuladorDatos(consultacoefdiam)
                    ' The new id is read on the same connection, right after the INSERT and before
                    ' it closes.
                    Dim id As Integer = conn.ultimo_id("gstpr_iso_union")
                    conn.cerrarConexion()
                    ' The new union's id is handed to datos_a_comunicar with the event name "nueva
                    ' union".
                    Call datos_a_comunicar("nueva union", id, "prueba")
                Else
                    'MODIFICAR  LOS DATOS
                    Dim id_union As Integer
                    ' If more than one record matches the code, the id of the last one read is the
                    ' one updated.
                    While consultaexistreader.Read
                        id_union = consultaexistreader.Item("id_union")
                    End While
                    consultaexistreader.Close()
                    cnx.cerrarConexion()

                    If conn.isOpen = False Then conn.abrirConexion()
                    ' The update leaves cod_union and fecha_creacion unchanged, but overwrites
                    ' id_revision_creacion with the latest revision found at the start.
                    consultacoefdiam = "UPDATE gstpr_iso_union SET id_diametro = " & IIf(id_diametro = -1, "Null", id_diametro) & " , 
id_tipo_union = " & IIf(id_tipo_union = -1, "Null", id_tipo_union) & " , 
id_zona_trabajo = " & IIf(id_zona_trabajo = -1, "Null", id_zona_trabajo) & " , 
id_schedule = " & IIf(id_schedule = -1, "Null", id_schedule) & " , id_rating = " & IIf(id_rating = -1, "Null", id_rating) & " , 
id_material = " & IIf(id_material = -1, "Null", id_material) & " , id_circuito = " & IIf(id_circuito = -1, "Null", id_circuito) & ", 
id_revision_creacion = " & IIf(rev = -1, "Null", rev) & ", 
pulgadas_equivalentes = " & IIf(pulgadas_equivalente = 0, "Null", pulgadas_equivalente.ToString.Replace(",", ".")) & ", 
spool= '" & MySqlHelper.EscapeString(pulgadas_equivalentes) & "' WHERE id_union = " & id_union
                    conn.manipuladorDatos(consultacoefdiam)
                    conn.cerrarConexion()
                End If
                consultaexistreader.Close()
            Next
            ' Shown once, after every row has been processed.
            MsgBox("Las uniones se han guardado según los datos indicados")
        Catch ex As Exception
            ' An exception stops the loop at the current row. Rows written before it stay in the
            ' database.
            MsgBox("Error numero: " & Err.Number, vbOKOnly, Err.Description)
        End Try
        ' Runs on both the success and error paths, so cnx is closed either way.
        cnx.cerrarConexion()
    End Sub
End Class
