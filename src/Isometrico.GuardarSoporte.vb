' Saves the support being edited on this form into the project support tables, either as a first
' record with revision 0 or, after the user confirms, as a new revision that points back to the
' existing record and stamps it as deleted. Header values come from the form's combo boxes and
' weight box. Per-element data come from the PictureBoxes and TextBoxes in Panel28, matched by the
' underscore-separated segments of their names. The writes share one transaction that is committed
' before the support list is reloaded. When a revision replaces a support that has a fabrication
' order, that order is cancelled and a new one is created for the revision.
Partial Public Class Isometrico
    Inherits System.Windows.Forms.Form

    Dim id_soporte_proyecto As Integer
    ''' <summary>
    ''' Holds the result of GetExisteOrdenFabricacion for the support found before saving; -1 means
    ''' no order, which skips the order transfer.
    ''' </summary>
    Dim OrdenFabricacion As Integer
    ''' <summary>
    ''' Element type looked up from each PictureBox name prefix; it selects the variable rows that
    ''' GetVariables returns.
    ''' </summary>
    Dim tipo_elemento As Integer

    ''' <summary>
    ''' The weight is checked first, so a non-numeric weight stops the save before any connection or
    ''' transaction is opened.
    ''' </summary>
    Private Sub Button76_Click(sender As Object, e As EventArgs) Handles Button76.Click
        Dim conn As New Conexion
        Dim ph As Consultas_soportes
        Dim existePrototipo As Integer
        Dim unidades As Decimal
        Dim existe_conjunto As Integer
        Dim peso_total As Decimal
        Dim id_prontuario As Integer
        Dim id_variable As Integer
        Dim valor_variable As Decimal
        Dim sql As String
        Dim nombre_proyecto As String = ComboBox92.Text
        Dim id_isometrico As Integer = ComboBox1.SelectedValue
        ' An empty union code text gives -1, which both header INSERTs write as SQL Null instead
        ' of an id.
        Dim id_codigo_union As Integer = IIf(ComboBox88.Text = "", -1, ComboBox88.SelectedValue)
        Dim id_soporte As Integer = ComboBox83.SelectedValue
        Dim id_soporte_variante As Integer = ComboBox85.SelectedValue
        Dim peso As Decimal
        If Not Decimal.TryParse(TextBox59.Text, peso) Then
            MsgBox("Falta introducir el peso")
            Exit Sub
        End If
        Dim id_tipo_soporte As Integer = ComboBox78.SelectedValue
        Dim id_diametro_ppal As Integer = ComboBox84.SelectedValue
        Dim revision_soporte As Integer
        Dim id As Integer

        If Not conn.isOpen Then conn.abrirConexion()
        ' The transaction begins here and is ended either by the Commit after the branches or by
        ' the Rollback in Catch.
        conn.mytrans = conn.conexion.BeginTransaction()

        Try
            ph = New Consultas_soportes(_asunto, _auth_id, id_cliente)
            existePrototipo = ph.GetExisteSoporteProyecto(nombre_proyecto)
            ' The new revision number is one past the highest revision found for the existing
            ' support.
            MaximaRevision = ph.GetMaximaRevisionSoprteProyecto(existePrototipo)
            revision_soporte = MaximaRevision + 1
            ' id keeps the id found before saving, because existePrototipo is later overwritten
            ' with the newly inserted id; the two are compared afterwards to tell whether a new
            ' record was written.
            id = existePrototipo
            ' A lookup result of -1 means no support with this name exists yet, so the first
            ' record is written with revision 0 and no origin.
            If existePrototipo = -1 Then
                If Not conn.isOpen Then conn.abrirConexion()
                ' The name is escaped with MySqlHelper.EscapeString. Commas in decimals are
                ' replaced with dots so that a comma-separator culture still yields a SQL numeric
                ' literal; for example, 12,5 becomes 12.5.
                sql = "INSERT INTO gstpr_iso_sop_soportes_proyecto (nombre, id_isometrico, id_codigo_union, id_diametro_ppal, peso, revision_del_soporte, id_soporte_standart, id_variante, id_delegacion, 
             usuario_creacion, fecha_creacion) VALUES ('" & MySqlConnector.MySqlHelper.EscapeString(nombre_proyecto) & "', " & id_isometrico & ", " & IIf(id_codigo_union = -1, "Null", id_codigo_union) & ", " & id_soporte & ", " & peso.ToString.Replace(",", ".") & ", 0, " & id_tipo_soporte & ",
             " & id_diametro_ppal & ", " & id_soporte_variante & ", " & _auth_id & ", Now())"
                conn.manipuladorDatos(sql)
                ' The new header id becomes the parent key for every data row inserted below.
                existePrototipo = conn.ultimo_id("gstpr_iso_sop_soportes_proyecto")
                For Each ctrl As Control In Panel28.Controls
                    If TypeOf (ctrl) Is PictureBox Then
                        Dim picture As PictureBox = ctrl
                        ' A PictureBox named 7_img gives element prefix 7. That prefix is also
                        ' written unquoted into the SQL as id_elemento.
                        Dim nombre As String = picture.Name.Split("_")(0)
                        todosVariables.Clear()
                        tipo_elemento = ph.GetRecuperarTipoElemento(nombre)
                        todosVariables = ph.GetVariables(tipo_elemento)
                        ' One data row is inserted for each variable of the element type, and each
                        ' row repeats the element's prontuario id, units and total weight.
                        For Each row As Object In todosVariables.Rows
                            existe_conjunto = row("id_tipo_elemento")
                            id_variable = row("codigo")
                            For Each cedit As Control In Panel28.Controls
                                If TypeOf (cedit) Is TextBox Then
                                    Dim text As TextBox = cedit
                                    ' TextBox names are split on underscores. Segment 0 ties a box
                                    ' to the element, segment 3 gives its role, and segment 2
                                    ' holds the prontuario id or the variable code; a box named
                                    ' 7_a_15_elemento sets id_prontuario to 15 for element 7.
                                    ' Because And does not short-circuit, any TextBox in Panel28
                                    ' with fewer than four segments throws, and Catch rolls the
                                    ' save back.
                                    If text.Name.Split("_")(0) = nombre And text.Name.Split("_")(3) = "elemento" Then
                                        id_prontuario = text.Name.Split("_")(2)
                                    End If
                                    If text.Name.Split("_")(0) = nombre And text.Name.Split("_")(3) = "unidades" Then
                                        ' Decimal.Parse throws on blank or non-numeric units,
                                        ' which sends control to Catch and rolls back everything
                                        ' written so far.
                                        unidades = Decimal.Parse(text.Text)
                                    End If
                                    If text.Name.Split("_")(0) = nombre And text.Name.Split("_")(3) = "peso" Then
                                        peso_total = Decimal.Parse(text.Text)
                                    End If
                                    ' The variable code is compared with segment 2 as text. If
                                    ' TryParse fails, the value becomes 0.
                                    If text.Name.Split("_")(0) = nombre And text.Name.Split("_")(2) = id_variable Then
                                        Decimal.TryParse(text.Text, valor_variable)
                                    End If
                                End If
                            Next

                            ' A variable value of 0 is stored as Null rather than as zero.
                            sql = "INSERT INTO gstpr_iso_sop_datos_soportes_proyecto (id_soporte_proyecto, id_elemento, id_prontuario, id_variable, valor_variable, unidades, peso, usuario_creacion, fecha_creacion) VALUES
            (" & existePrototipo & ", " & nombre & ", " & id_prontuario & ", " & id_variable & ", " & IIf(valor_variable = 0, "Null", valor_variable.ToString.Replace(",", ".")) & ", " & unidades.ToString.Replace(",", ".") & ", " & peso_total.ToString.Replace(",", ".") & ", " & _auth_id & ", Now())"

                            conn.manipuladorDatos(sql)
                        Next
                    End If
                Next
            Else
                ' No and Cancel write nothing, but the commit and list reload after the Select
                ' still run; the fabrication order is left as it is.
                Dim Pregunta As MsgBoxResult = MsgBox("El soporte ya existe, ¿desea crear una revision?", MsgBoxStyle.YesNoCancel)
                ' Only Yes writes anything in this branch.
                Select Case Pregunta
                    Case MsgBoxResult.Yes
                        If Not conn.isOpen Then conn.abrirConexion()
                        ' The revision row stores revision_soporte, which is the maximum plus one,
                        ' and sets id_origen to the record being revised.
                        sql = "INSERT INTO gstpr_iso_sop_soportes_proyecto (nombre, id_isometrico, id_codigo_union, id_diametro_ppal, peso, revision_del_soporte, id_soporte_standart, id_variante, id_delegacion, id_origen, 
             usuario_creacion, fecha_creacion) VALUES ('" & MySqlConnector.MySqlHelper.EscapeString(nombre_proyecto) & "', " & id_isometrico & ", " & IIf(id_codigo_union = -1, "Null", id_codigo_union) & ", " & id_soporte & ", " & peso.ToString.Replace(",", ".") & ", " & revision_soporte & ", " & id_tipo_soporte & ",
             " & id_diametro_ppal & ", " & id_soporte_variante & ", " & existePrototipo & ", " & _auth_id & ", Now())"
                        conn.manipuladorDatos(sql)
                        ' The revised record is kept in the table and only stamped with the
                        ' deleting user and time.
                        sql = "UPDATE gstpr_iso_sop_soportes_proyecto SET usuario_elimina = " & _auth_id & ", fecha_elimina = Now() WHERE id_soporte = " & existePrototipo
                        conn.manipuladorDatos(sql)
                        ' The data rows below attach to the id returned here.
                        existePrototipo = conn.ultimo_id("gstpr_iso_sop_soportes_proyecto")
                        For Each ctrl As Control In Panel28.Controls
                            If TypeOf (ctrl) Is PictureBox Then
                                Dim picture As PictureBox = ctrl
                                Dim nombre As String = picture.Name.Split("_")(0)
                                todosVariables.Clear()
                                tipo_elemento = ph.GetRecuperarTipoElemento(nombre)
                                todosVariables = ph.GetVariables(tipo_elemento)
                                For Each row As Object In todosVariables.Rows
                                    existe_conjunto = row("id_tipo_elemento")
                                    id_variable = row("codigo")
                                    For Each cedit As Control In Panel28.Controls
                                        If TypeOf (cedit) Is TextBox Then
                                            Dim text As TextBox = cedit
                                            If text.Name.Split("_")(0) = nombre And text.Name.Split("_")(3) = "elemento" Then
                                                id_prontuario = text.Name.Split("_")(2)
                                            End If
                                            If text.Name.Split("_")(0) = nombre And text.Name.Split("_")(3) = "unidades" Then
                                                unidades = Decimal.Parse(text.Text)
                                            End If
                                            If text.Name.Split("_")(0) = nombre And text.Name.Split("_")(3) = "peso" Then
                                                peso_total = Decimal.Parse(text.Text)
                                            End If
                                            If text.Name.Split("_")(0) = nombre And text.Name.Split("_")(2) = id_variable Then
                                                Decimal.TryParse(text.Text, valor_variable)
                                            End If
                                        End If
                                    Next

                                    sql = "INSERT INTO gstpr_iso_sop_datos_soportes_proyecto (id_soporte_proyecto, id_elemento, id_prontuario, id_variable, valor_variable, unidades, peso, usuario_creacion, fecha_creacion) VALUES
            (" & existePrototipo & ", " & nombre & ", " & id_prontuario & ", " & id_variable & ", " & IIf(valor_variable = 0, "Null", valor_variable.ToString.Replace(",", ".")) & ", " & unidades.ToString.Replace(",", ".") & ", " & peso_total.ToString.Replace(",", ".") & ", " & _auth_id & ", Now())"

                                    conn.manipuladorDatos(sql)

                                Next
                            End If
                        Next
                End Select
            End If

            ' The commit covers the header and all data rows together; anything that fails before
            ' this point leaves no partial support.
            conn.mytrans.Commit()

            ' Reloading the list and selecting existePrototipo shows the new record after a save,
            ' or the unchanged existing one after No or Cancel.
            todosSoportesProyecto = ph.GetSoporteProyecto(-1)
            ComboBox92.DataSource = todosSoportesProyecto
            ComboBox92.SelectedValue = existePrototipo

            ' The order lookup uses id, the record as it stood before this save.
            OrdenFabricacion = ph.GetExisteOrdenFabricacion(id)


            ' After No or Cancel the two ids are equal, so no order is touched even when one
            ' exists.
            If OrdenFabricacion <> -1 And existePrototipo <> id Then 'Si existe la orden de fabricacion cuando aprobamos la revision matamos lo que se esta fabricando y lo que esta en pendiente pasaria a la nueva revision
                anular_orden_fabricacion(id)

                DatosOrdenFabricacion = ph.GetDatosOrdenFabricacion(OrdenFabricacion)

                Dim fecha_orden_fabricacion As String

                For Each row_orden As Object In DatosOrdenFabricacion.Rows
                    ' Only the last row's date survives the loop, as yyyy-MM-dd for the new order.
                    fecha_orden_fabricacion = Format(row_orden("fecha_fabricacion_programada"), "yyyy-MM-dd")
                Next

                ' The new order belongs to the newly inserted record and reuses the scheduled date
                ' read from the old order.
                crear_orden_fabricacion(existePrototipo, fecha_orden_fabricacion, -1, -1, "-1", "-1", "-1", "-1", "-1", "SI en fabricación")
            End If

            conn.cerrarConexion()

            MsgBox("El soporte se ha guardado")
        Catch ex As Exception
            ' Parse, SQL and lookup errors all end here. The message is shown before the
            ' transaction is rolled back and the connection closed.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Text)
            conn.mytrans.Rollback()
            conn.cerrarConexion()
        End Try
    End Sub

    ''' <summary>
    ''' This handler only calls pintar_elemento_en_formulario and writes nothing to the database
    ''' itself.
    ''' </summary>
    Private Sub Button80_Click(sender As Object, e As EventArgs) Handles Button80.Click
        pintar_elemento_en_formulario()
    End Sub

End Class
