Imports Xunit

''' <summary>
''' The three windows Form_Produccion opens for the client's work orders (NOT_Cliente, double click
''' on Label7), the subcontractors' delivery notes (Subcontratas_Mantenimiento, Button25) and the
''' daily crew report (FormParteDiario, Button42).
''' </summary>
Public Class NotClienteSubcontratasParteDiarioTests

    ''' <summary>
    ''' Every window under test is reached from Form_Produccion, and each helper asks for it anew
    ''' through VentanasTests.Abrir rather than keeping a reference between tests.
    ''' </summary>
    Private Shared Function Produccion() As Form_Produccion
        Return VentanasTests.Abrir(Of Form_Produccion)("Button4")
    End Function

    ''' <summary>
    ''' Short name for AccesoTests.Control, which finds a control of the window by its Name and is
    ''' used by nearly every line here.
    ''' </summary>
    Private Shared Function C(f As Form, nombre As String) As Control
        Return AccesoTests.Control(f, nombre)
    End Function

    ' A member of the window that the tests cannot name (Friend, Private).
    Private Shared Function Miembro(o As Object, nombre As String) As Object
        ' Instance members of either visibility are searched, so Friend or Private designer fields
        ' such as background workers can be read from outside the window.
        Const todos = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance
        ' A property of that name is tried first, and the field lookup runs only when there is
        ' none.
        Dim p = o.GetType().GetProperty(nombre, todos)
        If p IsNot Nothing Then Return p.GetValue(o)
        Return o.GetType().GetField(nombre, todos).GetValue(o)
    End Function

    ' Raises an event of a control as the user's action does (OnLostFocus, OnDoubleClick...).
    Private Shared Sub Evento(control As Control, metodo As String)
        ' The protected On... method is found on Control and invoked on the instance, so an
        ' override in the control's own class still runs and the form's handlers for that event
        ' fire as they do with real input; only methods taking a single EventArgs fit this call.
        GetType(Control).GetMethod(metodo, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(control, {EventArgs.Empty})
    End Sub

    Private Shared Sub Clic(f As Form, boton As String)
        ' PerformClick raises Click, so the button's handler has run by the time Clic returns,
        ' unless the handler shows a modal window, as Button42 does.
        CType(C(f, boton), Button).PerformClick()
    End Sub

    Private Shared Function AbrirNotCliente() As NOT_Cliente
        Dim p = Produccion()
        ' Double-clicking Label7 is how Form_Produccion opens NOT_Cliente, and the new window is
        ' taken as the last NOT_Cliente in OpenForms, so one left open by an earlier test is not
        ' picked by mistake.
        Evento(C(p, "Label7"), "OnDoubleClick")
        Dim v = Application.OpenForms.OfType(Of NOT_Cliente)().Last()
        ' NOT_Cliente fills its lists on a background worker, so until IsBusy turns false its
        ' combos may be incomplete and Elegir would find no item or the wrong one.
        VentanasTests.Esperar(Function() Not CType(Miembro(v, "BackgroundWorkerNOTCliente"), ComponentModel.BackgroundWorker).IsBusy)
        Return v
    End Function

    Private Shared Function AbrirSubcontratas() As Subcontratas_Mantenimiento
        Dim p = Produccion()
        ' Button25 of Form_Produccion opens the subcontractors' window, taken as the last of its
        ' type as in AbrirNotCliente.
        Clic(p, "Button25")
        Dim v = Application.OpenForms.OfType(Of Subcontratas_Mantenimiento)().Last()
        ' Same wait as for NOT_Cliente, on this window's own worker.
        VentanasTests.Esperar(Function() Not CType(Miembro(v, "BackgroundWorker_SubcontratasMantenimiento"), ComponentModel.BackgroundWorker).IsBusy)
        ' Messages the window posted while its worker ran are handled before the tests read its
        ' combos.
        Application.DoEvents()
        Return v
    End Function

    ' FormParteDiario opens modal: trabajo runs on it while it is shown (from a timer of its own, so
    ' that the message boxes it opens are answered), then it is closed. Returns the texts of the
    ' message boxes.
    Private Shared Function ConParteDiario(trabajo As Action(Of FormParteDiario), ParamArray respuestas As String()) As List(Of String)
        ' Answers for input boxes are handed out in the order given; an input box beyond the last
        ' answer makes Dequeue throw.
        Dim pendientes As New Queue(Of String)(respuestas)
        Dim p = Produccion()
        Dim fallo As Exception = Nothing
        ' Button42 shows FormParteDiario modally, so Clic returns only once that window closes;
        ' the handler receives each window that opens meanwhile and decides how to answer it.
        Dim mensajes = Contestando(Sub() Clic(p, "Button42"),
                                   Sub(f)
                                       If TypeOf f Is FormParteDiario Then
                                           ' A tick runs inside the modal loop once the window is
                                           ' shown, which is the only way trabajo can run on the
                                           ' window before Clic returns.
                                           Dim t As New Timer With {.Interval = 10}
                                           AddHandler t.Tick, Sub()
                                                                  ' Stopped on the first tick so trabajo runs once
                                                                  ' even if it pumps messages itself.
                                                                  t.Stop()
                                                                  Try
                                                                      trabajo(CType(f, FormParteDiario))
                                                                  Catch ex As Exception
                                                                      ' Kept instead of thrown from the tick, where an
                                                                      ' exception would escape through the modal loop
                                                                      ' instead of reaching the test.
                                                                      fallo = ex
                                                                  End Try
                                                                  ' Closing ends the modal loop, which lets Clic and
                                                                  ' Contestando return, also when trabajo failed.
                                                                  f.Close()
                                                              End Sub
                                           t.Start()
                                       ElseIf f.Controls.OfType(Of TextBox)().Any() Then
                                           ' An InputBox gets the next answer.
                                           f.Controls.OfType(Of TextBox)().First().Text = pendientes.Dequeue()
                                           ' OK accepts the input box with the answer just typed
                                           ' into it.
                                           Responder(f, DialogResult.OK)
                                       Else
                                           ' Any other box, such as a confirmation or a notice, is
                                           ' answered Yes.
                                           Responder(f, DialogResult.Yes)
                                       End If
                                   End Sub)
        VentanasTests.Cerrar()
        ' Rethrown only after the windows are closed; ExceptionDispatchInfo keeps the original
        ' stack trace, so a failed Assert inside trabajo fails the test with its own message.
        If fallo IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(fallo).Throw()
        Return mensajes
    End Function

    ' Ends the edit of a cell of the report grid as the user does.
    Private Shared Sub Editar(rejilla As DataGridView, fila As Integer, columna As Integer, valor As Object)
        ' Typing into the grid's new row makes it a row of its own, as the user's first key does.
        While rejilla.Rows.Count <= fila OrElse rejilla.Rows(fila).IsNewRow
            ' With the grid's new row at the end, Add inserts before it; a grid holding only its
            ' new row has Count 1 and row 0 new, and one Add makes row 0 a normal row with the new
            ' row at index 1.
            rejilla.Rows.Add()
        End While
        ' Setting Value alone raises no end-edit event.
        rejilla(columna, fila).Value = valor
        ' The form's CellEndEdit handler, which checks the row's employee and recomputes the
        ' totals, is called through the protected OnCellEndEdit as if the user had left the cell.
        GetType(DataGridView).GetMethod("OnCellEndEdit", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(rejilla, {New DataGridViewCellEventArgs(columna, fila)})
    End Sub

    ' Picks an item of a grid's combo cell from the cell's list by its shown text, as the user does,
    ' in the grid's new row when the row is the next one.
    Friend Shared Sub ElegirEnCelda(rejilla As DataGridView, fila As Integer, columna As Integer, texto As String)
        ' Rows are added only while fila is out of range, so when fila is the new row's index the
        ' cell is edited in the new row itself.
        While rejilla.Rows.Count <= fila
            rejilla.Rows.Add()
        End While
        ' The cell must be current for BeginEdit to open its editor.
        rejilla.CurrentCell = rejilla(columna, fila)
        rejilla.BeginEdit(True)
        ' A combo column's editing control is a ComboBox with the cell's list; FindStringExact
        ' matches the shown text and gives -1, selecting nothing, when the text is missing.
        Dim lista = CType(rejilla.EditingControl, ComboBox)
        lista.SelectedIndex = lista.FindStringExact(texto)
        ' EndEdit commits the chosen item to the cell and runs the grid's end-edit handling for
        ' the employee.
        rejilla.EndEdit()
    End Sub

    ' The report grid with the block of the seed sub-asunto and OT added and eight normal hours
    ' of the seed employee, picked from the Nombre list, in it.
    Private Shared Function OchoHoras(f As FormParteDiario) As DataGridView
        Elegir(C(f, "ComboBox8"), "01 General")
        Elegir(C(f, "ComboBox9"), "OT-001")
        ' The window keeps its toggles between openings: "Fijar" OT and N(ormal hours) are turned on if off.
        If C(f, "Button90").Text = "Fijar" Then Clic(f, "Button90")
        ' Button79 adds the block of the chosen sub-asunto and OT as columns after the four base
        ' ones, so column 4 is the block's first column, where the hours go.
        Clic(f, "Button79")
        ' Button75 is Tomato while normal hours are on; clicking only when it is not Tomato keeps
        ' a second call from turning them off.
        If C(f, "Button75").BackColor <> Drawing.Color.Tomato Then Clic(f, "Button75")
        Dim rejilla = CType(C(f, "DataGridView10"), DataGridView)
        ' The employee is set before the hours, because hours on a row with no employee are
        ' refused with a message, as a test below shows.
        ElegirEnCelda(rejilla, 0, 0, "Prueba, Tecnico_1")
        Editar(rejilla, 0, 4, "8")
        Return rejilla
    End Function

    ' NOT_Cliente opened on the seed work order OT-001, picked first in Form_Produccion's OT combo.
    Private Shared Function NotClienteDeLaOt() As NOT_Cliente
        Dim p = Produccion()
        ' A fault of Form_Produccion's own reload of the chosen OT (actualizar_not) is not this test's; the value is set before it runs.
        Try
            CType(C(p, "ComboBox5"), ComboBox).SelectedValue = IdOt()
        Catch ex As NullReferenceException
        End Try
        ' Opened from Label7, NOT_Cliente takes the OT chosen in Form_Produccion's ComboBox5,
        ' which the first NOT_Cliente test checks field by field.
        Evento(C(p, "Label7"), "OnDoubleClick")
        Dim v = Application.OpenForms.OfType(Of NOT_Cliente)().Last()
        VentanasTests.Esperar(Function() Not CType(Miembro(v, "BackgroundWorkerNOTCliente"), ComponentModel.BackgroundWorker).IsBusy)
        ' The user leaves the OT box, which loads the OT's header and previsto a fin.
        Evento(C(v, "ComboBox5_1"), "OnLostFocus")
        Return v
    End Function

    Private Shared Function IdOt() As Integer
        ' Deleted OTs keep their row with fecha_eliminacion set, so the filter picks the live
        ' OT-001.
        Return CInt(AccesoTests.Escalar("SELECT id_not FROM gstpr_prod_not WHERE n_ot = 'OT-001' AND fecha_eliminacion IS NULL"))
    End Function

    Private Shared Sub Elegir(combo As Control, texto As String)
        Dim cb = CType(combo, ComboBox)
        ' Items are matched by GetItemText, the shown text, so data-bound rows work as well as
        ' plain strings; k is -1 when no item shows texto, which leaves nothing selected.
        Dim k = cb.Items.Cast(Of Object)().ToList().FindIndex(Function(i) cb.GetItemText(i) = texto)
        ' A combo whose text was reset keeps its first item selected under Mono: cleared first.
        If cb.SelectedIndex = k AndAlso cb.Text <> texto Then cb.SelectedIndex = -1
        cb.SelectedIndex = k
    End Sub

    ' Answers Yes to the confirmation of a new revision and OK to the rest.
    Private Shared Function Aceptando(v As Form, boton As String) As List(Of String)
        ' The list holds the texts of the boxes in the order they appeared, and the asserts
        ' compare it whole against an array.
        Return Contestando(Sub() Clic(v, boton), Sub(f) Responder(f, DialogResult.Yes))
    End Function

    ' A new OT typed into NOT_Cliente opened with no OT chosen; returns its number.
    Private Shared Function OtNueva(v As NOT_Cliente, Optional supervisor As Boolean = True) As String
        ' Ticks count 100-nanosecond units, so \ 10000000 gives whole seconds and Mod 100000000
        ' keeps the last eight digits; 63,900,123,456 seconds give "I13-123456", a number that
        ' changes every second, so reruns do not reuse one.
        Dim numero = "I13-" & (Now.Ticks \ 10000000 Mod 100000000)
        C(v, "ComboBox5_1").Text = numero
        ' Leaving the box makes the window handle the typed number as the user's tab away would.
        Evento(C(v, "ComboBox5_1"), "OnLostFocus")
        C(v, "TextBox8").Text = "Cambio de juntas i13"
        Elegir(C(v, "ComboBox2"), "01 General")
        ' Emptied first so that supervisor:=False really leaves no supervisor, whatever the window
        ' had preselected.
        CType(C(v, "ComboBox3"), ComboBox).SelectedIndex = -1
        If supervisor Then Elegir(C(v, "ComboBox3"), "SUP-01")
        Return numero
    End Function

    Private Shared Function IdDe(numero As String) As Object
        ' The newest id wins if the number exists more than once; Assert.Null in the creation test
        ' relies on Nothing coming back when no row matches.
        Return AccesoTests.Escalar("SELECT id_not FROM gstpr_prod_not WHERE n_ot = '" & numero & "' ORDER BY id_not DESC LIMIT 1")
    End Function

    ''' <summary>
    ''' Every field asserted comes from the OT chosen in Form_Produccion and its contract, none is
    ''' typed into NOT_Cliente.
    ''' </summary>
    <Fact>
    Public Sub NOT_Cliente_abre_con_cliente_contrato_y_la_OT_elegida_en_produccion()
        Dim v = NotClienteDeLaOt()
        Assert.Equal("Norravex", C(v, "TextBox21").Text)
        Assert.Equal("C-0001", C(v, "TextBox2").Text)
        Assert.Equal("OT-001", C(v, "ComboBox5_1").Text)
        Assert.Equal("Revisión de líneas", C(v, "TextBox8").Text)
        Assert.Equal("1", C(v, "TextBox1").Text)
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub NOT_Cliente_primera_OT_elegida_muestra_supervisor_y_tipo_de_actividad()
        Dim v = AbrirNotCliente()
        Elegir(C(v, "ComboBox5_1"), "OT-I14-A")
        ' Choosing the item alone does not load the header; the lost-focus event, as when the user
        ' leaves the box, fills supervisor and activity type.
        Evento(C(v, "ComboBox5_1"), "OnLostFocus")
        Assert.Equal("SUP-01", C(v, "ComboBox3").Text)
        Assert.Equal("Mecánica", C(v, "ComboBox7").Text)
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub NOT_Cliente_OT_nueva_pide_supervisor_y_se_crea()
        Dim v = AbrirNotCliente()
        Dim numero = OtNueva(v, supervisor:=False)
        ' Without a supervisor the save is refused with a single box and no row is written, which
        ' IdDe confirms.
        Assert.Equal({"No ha introducido supervisor"}, Aceptando(v, "Button5"))
        Assert.Null(IdDe(numero))

        Elegir(C(v, "ComboBox3"), "SUP-01")
        ' With a supervisor, Button5 first confirms revision 1 and then reports success; not_nueva
        ' holds the number with that revision appended, "I13-123456" giving "I13-123456-1".
        Assert.Equal({"Va a crear la revision 1 , es correcto?", "La OT se ha creado correctamente"}, Aceptando(v, "Button5"))
        Dim id = IdDe(numero)
        Assert.Equal("Cambio de juntas i13", AccesoTests.Escalar("SELECT descripcion FROM gstpr_prod_not WHERE id_not = " & id))
        Assert.Equal(numero & "-1", AccesoTests.Escalar("SELECT not_nueva FROM gstpr_prod_not WHERE id_not = " & id))
        ' After saving, the OT combo selects the new OT by its id.
        Assert.Equal(id, CType(C(v, "ComboBox5_1"), ComboBox).SelectedValue)
        ' The OT is deleted again, so that it does not stay first in the project's OT lists.
        Aceptando(v, "Button4")
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub NOT_Cliente_OT_se_modifica_y_se_elimina()
        Dim v = AbrirNotCliente()
        Dim numero = OtNueva(v)
        ' Button5 creates the OT to be changed; its boxes are not checked here.
        Aceptando(v, "Button5")
        Dim id = IdDe(numero)
        C(v, "TextBox8").Text = "Cambio de juntas y bridas i13"
        C(v, "TextBox13").Text = "Parada de marzo"
        ' Button6 writes description and observations onto the same row, found again by id.
        Assert.Equal({"La OT ha sido modificada"}, Aceptando(v, "Button6"))
        Assert.Equal("Cambio de juntas y bridas i13", AccesoTests.Escalar("SELECT descripcion FROM gstpr_prod_not WHERE id_not = " & id))
        Assert.Equal("Parada de marzo", AccesoTests.Escalar("SELECT observaciones FROM gstpr_prod_not WHERE id_not = " & id))

        ' Button4 deletes by stamping fecha_eliminacion; the row stays, hence the check for a
        ' Date.
        Assert.Equal({"OT " & numero & " Eliminada."}, Aceptando(v, "Button4"))
        Assert.IsType(Of Date)(AccesoTests.Escalar("SELECT fecha_eliminacion FROM gstpr_prod_not WHERE id_not = " & id))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub NOT_Cliente_al_cerrar_produccion_elige_la_OT_creada()
        Dim v = AbrirNotCliente()
        Dim numero = OtNueva(v)
        Aceptando(v, "Button5")
        Dim id = IdDe(numero)
        ' Taken before closing NOT_Cliente, since closing answered Yes hands the new OT to this
        ' combo, selected by id and shown by its number.
        Dim produccion = Application.OpenForms.OfType(Of Form_Produccion)().Last()
        Contestando(Sub() v.Close(), Sub(f) Responder(f, DialogResult.Yes))
        Assert.Equal(id, CType(C(produccion, "ComboBox5"), ComboBox).SelectedValue)
        Assert.Equal(numero, C(produccion, "ComboBox5").Text)
        ' The OT is deleted again, so that it does not stay first in the project's OT lists.
        AccesoTests.Escalar("UPDATE gstpr_prod_not SET fecha_eliminacion = Now() WHERE id_not = " & id)
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub NOT_Cliente_codigo_de_ejecutante_elige_el_supervisor()
        Dim v = AbrirNotCliente()
        ' Emptied first so that the supervisor asserted can only come from choosing the executor
        ' code in ComboBox19.
        CType(C(v, "ComboBox3"), ComboBox).SelectedIndex = -1
        Elegir(C(v, "ComboBox19"), "M40")
        Assert.Equal("SUP-01", C(v, "ComboBox3").Text)
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub NOT_Cliente_descripciones_predefinidas_se_añaden_y_se_borran()
        Dim v = AbrirNotCliente()
        ' CheckBox16 swaps the free description box for the list of predefined descriptions in
        ' ComboBox21.
        CType(C(v, "CheckBox16"), CheckBox).Checked = True
        Assert.False(C(v, "TextBox8").Visible)
        C(v, "ComboBox21").Text = "Limpieza de filtros i13"
        ' Button49 stores the typed text as a predefined description without any box.
        Assert.Empty(Aceptando(v, "Button49"))
        ' MAX picks the row just added even if the same text was added by earlier runs.
        Dim id = AccesoTests.Escalar("SELECT MAX(id_concepto_predefinido) FROM gstpr_prod_descripciones_tipo WHERE concepto = 'Limpieza de filtros i13' AND fecha_eliminar IS NULL")
        Dim lista = CType(C(v, "ComboBox21"), ComboBox)
        Assert.Contains("Limpieza de filtros i13", lista.Items.Cast(Of Object)().Select(Function(i) lista.GetItemText(i)))
        ' Chosen by id, not by text, so Button50 removes exactly the new row by stamping
        ' fecha_eliminar.
        lista.SelectedValue = id
        Assert.Empty(Aceptando(v, "Button50"))
        Assert.IsType(Of Date)(AccesoTests.Escalar("SELECT fecha_eliminar FROM gstpr_prod_descripciones_tipo WHERE id_concepto_predefinido = " & id))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub NOT_Cliente_revision_de_valoracion_pide_motivo_y_recibe_lineas()
        Dim v = NotClienteDeLaOt()
        ' Tab 2 holds the valuation fields; DoEvents lets messages queued by the tab change run
        ' before its controls are filled in.
        CType(C(v, "TabControl1"), TabControl).SelectedIndex = 2
        Application.DoEvents()
        C(v, "TextBox17").Text = "Valoración i13 plataformas"
        Elegir(C(v, "ComboBox3"), "SUP-01")
        ' Button13 creates the valuation that the revision belongs to; its boxes are not checked.
        Contestando(Sub() Clic(v, "Button13"))
        ' Button14 with no motive in TextBox25 is refused with one box and nothing is revised.
        Assert.Equal({"Por favor indique el motivo de la revisión o modificación y vuelva a pulsar modificar"}, Contestando(Sub() Clic(v, "Button14")))
        C(v, "TextBox25").Text = "Cambio de alcance i13"
        Assert.Equal({"Se ha modificado la valoracion, se ha creado la revision 1"}, Contestando(Sub() Clic(v, "Button14")))
        ' ComboBox18 now shows the new revision, and its value is the id in
        ' gstpr_prod_revision_valoraciones.
        Dim revision = CType(C(v, "ComboBox18"), ComboBox).SelectedValue
        Assert.Equal("Cambio de alcance i13", AccesoTests.Escalar("SELECT motivo_revision FROM gstpr_prod_revision_valoraciones WHERE id_revision_valoracion = " & revision))

        For Each linea In {({"L-02 - Plataforma elevadora", "Medios Elevación"}), ({"L-01 - Hora de oficial", "Precios Unitarios"})}
            ' Chosen again on every pass so that both lines go to revision "1", whatever Button10
            ' left in the combo after the previous line.
            Elegir(C(v, "ComboBox18"), "1")
            Elegir(C(v, "ComboBox8"), linea(0))
            C(v, "TextBox19").Text = "2"
            ' Typed with a decimal comma as the window expects; the database holds 3.5, which the
            ' count below filters on.
            C(v, "TextBox20").Text = "3,5"
            ' Panel3's radio buttons set the kind of line; Single fails if the text is missing or
            ' repeated.
            C(v, "Panel3").Controls.OfType(Of RadioButton)().Single(Function(r) r.Text = linea(1)).Checked = True
            Assert.Empty(Contestando(Sub() Clic(v, "Button10")))
        Next
        ' Both lines of 3.5 hours are under the revision in the table and appear as two rows in
        ' the grid, not counting its new row.
        Assert.Equal(2, CInt(AccesoTests.Escalar("SELECT COUNT(*) FROM gstpr_lineas_valoracion WHERE horas = 3.5 AND id_revision_valoracion = " & revision)))
        Assert.Equal(2, CType(C(v, "DataGridView3"), DataGridView).Rows.Cast(Of DataGridViewRow)().Count(Function(r) Not r.IsNewRow))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub NOT_Cliente_linea_sin_revision_se_guarda()
        Dim v = NotClienteDeLaOt()
        CType(C(v, "TabControl1"), TabControl).SelectedIndex = 2
        Application.DoEvents()
        C(v, "TextBox17").Text = "Valoración i46"
        Elegir(C(v, "ComboBox3"), "SUP-01")
        Contestando(Sub() Clic(v, "Button13"))
        ' With the revision box empty the line is stored with a NULL revision id.
        C(v, "ComboBox18").Text = ""
        Elegir(C(v, "ComboBox8"), "L-02 - Plataforma elevadora")
        C(v, "TextBox19").Text = "2"
        C(v, "TextBox20").Text = "4,5"
        C(v, "Panel3").Controls.OfType(Of RadioButton)().Single(Function(r) r.Text = "Medios Elevación").Checked = True
        Assert.Empty(Contestando(Sub() Clic(v, "Button10")))
        Assert.Equal(1, CInt(AccesoTests.Escalar("SELECT COUNT(*) FROM gstpr_lineas_valoracion WHERE horas = 4.5 AND id_revision_valoracion IS NULL")))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub NOT_Cliente_cesta_de_actividades_del_servicio_y_departamento()
        Dim v = AbrirNotCliente()
        ' Tab 1 holds the basket of activities.
        CType(C(v, "TabControl1"), TabControl).SelectedIndex = 1
        Application.DoEvents()
        CType(C(v, "RadioButton17"), RadioButton).Checked = True
        ' The service is checked before the department here; the next test reverses the order.
        CType(C(v, "RadioButton12"), RadioButton).Checked = True
        Dim cesta = CType(C(v, "DataGridView1"), DataGridView)
        For Each linea In {"L-13A", "L-13B"}
            Elegir(C(v, "ComboBox6"), linea)
            C(v, "TextBox5").Text = "2"
            ' Button3 appends the chosen line with quantity 2 to the basket, so after the loop it
            ' holds L-13A then L-13B.
            Clic(v, "Button3")
        Next
        Assert.Equal({"L-13A", "L-13B"}, cesta.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(1).Value)))
        ' Column 1 holds the line's code and column 3 its price-list id.
        Assert.Equal(AccesoTests.Escalar("SELECT id_preciario FROM gstpr_prod_preciario WHERE linea = 'L-13B'"), cesta.Rows(1).Cells(3).Value)

        ' Column 0 is the check box marking rows; Button2 drops the checked ones, leaving only
        ' L-13B.
        cesta.Rows(0).Cells(0).Value = True
        Clic(v, "Button2")
        Assert.Equal({"L-13B"}, cesta.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(1).Value)))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub NOT_Cliente_cesta_departamento_elegido_antes_que_el_servicio()
        ' Guards a department checked before any service: it ended in an error box instead of waiting for the service.
        Dim v = AbrirNotCliente()
        CType(C(v, "TabControl1"), TabControl).SelectedIndex = 1
        Application.DoEvents()
        ' No box may appear when the department comes first; the basket's lines appear once the
        ' service is chosen.
        Assert.Empty(Contestando(Sub() CType(C(v, "RadioButton12"), RadioButton).Checked = True))
        CType(C(v, "RadioButton17"), RadioButton).Checked = True
        Dim lineas = CType(C(v, "ComboBox6"), ComboBox)
        Assert.Contains("L-13A", lineas.Items.Cast(Of Object)().Select(Function(i) lineas.GetItemText(i)))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub NOT_Cliente_previsto_a_fin_pide_la_linea_de_contrato_y_la_guarda()
        Dim v = NotClienteDeLaOt()
        ' A quantity typed before a contract line is chosen is refused with one box.
        C(v, "TextBox11").Text = "3,5"
        Dim avisos = Contestando(Sub() Clic(v, "Button9"))
        Assert.Equal({"Falta introducir linea de contrato"}, avisos)

        Elegir(C(v, "ComboBox17"), "L-02 - Plataforma elevadora")
        Assert.Empty(Contestando(Sub() Clic(v, "Button9")))
        Dim linea = AccesoTests.Escalar("SELECT id_preciario FROM gstpr_prod_preciario WHERE linea = 'L-02'")
        ' 3.5 is stored for OT-001 and the line's price-list id, counting live rows only.
        Assert.Equal(3.5D, CDec(AccesoTests.Escalar("SELECT cantidad FROM gstpr_prod_previsto_a_fin WHERE fecha_eliminacion IS NULL AND id_not = " & IdOt() & " AND linea = " & linea)))
        ' The same line again adds its quantity to the one forecast.
        C(v, "TextBox11").Text = "1,5"
        ' Worked: 3.5 and then 1.5 on the same line give a total of 5 in one row, as the sum and
        ' the count of 1 below show.
        Assert.Empty(Contestando(Sub() Clic(v, "Button9")))
        Assert.Equal(5D, CDec(AccesoTests.Escalar("SELECT SUM(cantidad) FROM gstpr_prod_previsto_a_fin WHERE fecha_eliminacion IS NULL AND id_not = " & IdOt() & " AND linea = " & linea)))
        Assert.Equal(1L, Convert.ToInt64(AccesoTests.Escalar("SELECT COUNT(*) FROM gstpr_prod_previsto_a_fin WHERE fecha_eliminacion IS NULL AND id_not = " & IdOt() & " AND linea = " & linea)))
        ' DataGridView2 lists the forecast by the line's description, not its code.
        Dim filas = CType(C(v, "DataGridView2"), DataGridView).Rows.Cast(Of DataGridViewRow)()
        Assert.Contains(filas, Function(r) CStr(r.Cells(0).Value) = "Plataforma elevadora")
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub NOT_Cliente_valoracion_nueva_y_aceptada_por_el_cliente()
        Dim v = NotClienteDeLaOt()
        Dim pestañas = CType(C(v, "TabControl1"), TabControl)
        ' Tab 2 holds the valuation fields.
        pestañas.SelectedIndex = 2
        C(v, "TextBox17").Text = "Valoración i13 andamios"
        Elegir(C(v, "ComboBox3"), "SUP-01")
        ' Valuation names are numbers stored as text; the next one for asunto 1 takes the highest
        ' plus one, so "1" and "2" give "3", and IFNULL makes the first one "1".
        Dim ultimo = Convert.ToInt64(AccesoTests.Escalar("SELECT IFNULL(MAX(CAST(nombre AS UNSIGNED)), 0) FROM gstpr_prod_valoraciones WHERE id_asunto = 1"))
        Dim avisos = Contestando(Sub() Clic(v, "Button13"))
        Assert.Empty(avisos)
        Dim id_val = AccesoTests.Escalar("SELECT MAX(id_valoracion) FROM gstpr_prod_valoraciones WHERE texto = 'Valoración i13 andamios'")
        Assert.Equal(CStr(ultimo + 1), AccesoTests.Escalar("SELECT nombre FROM gstpr_prod_valoraciones WHERE id_valoracion = " & id_val))
        ' The new valuation becomes the one selected in ComboBox9.
        Assert.Equal(id_val, CType(C(v, "ComboBox9"), ComboBox).SelectedValue)
        ' Read before the client's acceptance to show that checking CheckBox3 leaves the
        ' supervisor's acceptance as it was.
        Dim supervisor = AccesoTests.Escalar("SELECT aceptada_supervisor FROM gstpr_prod_valoraciones WHERE id_valoracion = " & id_val)
        ' Checking CheckBox3 stores the client's acceptance at once, with a date, without any
        ' button.
        CType(C(v, "CheckBox3"), CheckBox).Checked = True
        Assert.IsType(Of Date)(AccesoTests.Escalar("SELECT aceptada_cliente FROM gstpr_prod_valoraciones WHERE id_valoracion = " & id_val))
        Assert.Equal(supervisor, AccesoTests.Escalar("SELECT aceptada_supervisor FROM gstpr_prod_valoraciones WHERE id_valoracion = " & id_val))
        VentanasTests.Cerrar()
    End Sub

    ' Subcontratas_Mantenimiento with the scaffold-assembly position and the seed subcontractor chosen.
    Private Shared Function SubcontratasDelAndamio() As Subcontratas_Mantenimiento
        Dim v = AbrirSubcontratas()
        Elegir(C(v, "ComboBox14"), "Montaje de andamios")
        Elegir(C(v, "ComboBox19"), "Andamios Subcontrata SL")
        Return v
    End Function

    <Fact>
    Public Sub Subcontratas_alias_de_articulo_se_añade_y_se_modifica_sin_observaciones()
        Dim v = SubcontratasDelAndamio()
        ' ComboBox16 takes the alias, ComboBox15 the unit, TextBox38 the price and TextBox5 the
        ' observations.
        C(v, "ComboBox16").Text = "Andamio i13 por m2"
        C(v, "ComboBox15").Text = "m2"
        C(v, "TextBox38").Text = "7,25"
        C(v, "TextBox5").Text = "Nota i13"
        ' Button8 adds the alias; the query takes the newest row with that alias for the
        ' subcontractor and position, because earlier runs add the same text.
        Assert.Equal({"Artículo Añadido"}, Contestando(Sub() Clic(v, "Button8")))
        Dim id = AccesoTests.Escalar("SELECT id_articulo FROM gstpr_prod_subc_alias_art WHERE alias_articulo = 'Andamio i13 por m2' AND id_subcontrata = '1001_4301' AND posicion = 5 ORDER BY id_articulo DESC LIMIT 1")
        Assert.Equal(7.25D, CDec(AccesoTests.Escalar("SELECT precio FROM gstpr_prod_subc_alias_art WHERE id_articulo = " & id)))

        ' The added alias becomes the selected one, so Button6 modifies that row rather than
        ' adding another.
        Assert.Equal(id, CType(C(v, "ComboBox16"), ComboBox).SelectedValue)
        C(v, "TextBox38").Text = "8,5"
        ' Emptied observations are saved as NULL, not as an empty string.
        C(v, "TextBox5").Text = ""
        Assert.Equal({"Artículo Modificado"}, Contestando(Sub() Clic(v, "Button6")))
        Assert.Equal(8.5D, CDec(AccesoTests.Escalar("SELECT precio FROM gstpr_prod_subc_alias_art WHERE id_articulo = " & id)))
        Assert.IsType(Of DBNull)(AccesoTests.Escalar("SELECT observaciones FROM gstpr_prod_subc_alias_art WHERE id_articulo = " & id))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Subcontratas_incremento_nuevo_del_subcontratista_en_tanto_por_ciento()
        Dim v = SubcontratasDelAndamio()
        C(v, "TextBox39").Text = "Altura i13"
        C(v, "TextBox37").Text = "12,5"
        C(v, "TextBox40").Text = "Más de 20 m"
        ' With "%" chosen the value is stored as a fraction: 12,5 typed becomes 0.125, with tipo
        ' 1.
        C(v, "Panel5").Controls.OfType(Of RadioButton)().Single(Function(r) r.Text = "%").Checked = True
        Assert.Empty(Contestando(Sub() Clic(v, "Button7")))
        Assert.Equal(0.125D, CDec(AccesoTests.Escalar("SELECT valor FROM gstpr_prod_subc_incrementos WHERE nombre = 'Altura i13' AND tipo = 1 AND posicion = 5 AND id_empresa_subcontratista = '1001_4301' ORDER BY id_incr DESC LIMIT 1")))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Subcontratas_abre_con_las_posiciones_y_muestra_los_datos_de_la_OT()
        Dim v = AbrirSubcontratas()
        ' The OT chosen in Producción comes preselected with its data.
        Dim ot = CType(C(v, "ComboBox4"), ComboBox).SelectedValue
        Assert.Equal(CType(C(Application.OpenForms.OfType(Of Form_Produccion)().Last(), "ComboBox5"), ComboBox).SelectedValue, ot)
        Assert.Equal(AccesoTests.Escalar("SELECT descripcion FROM gstpr_prod_not WHERE id_not = " & ot), C(v, "TextBox12").Text)
        Dim posiciones = CType(C(v, "ComboBox14"), ComboBox)
        Assert.Contains("Montaje de andamios", posiciones.Items.Cast(Of Object)().Select(Function(i) posiciones.GetItemText(i)))
        ' Choosing OT-001-1 shows that OT's description in the same box.
        Elegir(C(v, "ComboBox4"), "OT-001-1")
        Assert.Equal("Revisión de líneas", C(v, "TextBox12").Text)
        VentanasTests.Cerrar()
    End Sub

    ' Ctrl+B in a combo, as the user presses it.
    Private Shared Sub ControlB(combo As Control, texto As String)
        ' The text is set first because the window's Ctrl+B handling searches with the combo's
        ' current text.
        combo.Text = texto
        ' Keys.Control Or Keys.B gives a KeyCode of B with Control held, as a real Ctrl+B press
        ' reports it.
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(combo, {New KeyEventArgs(Keys.Control Or Keys.B)})
    End Sub

    <Fact>
    Public Sub Subcontratas_control_B_busca_en_posiciones_subcontratistas_y_articulos()
        Dim v = AbrirSubcontratas()
        Dim posiciones = CType(C(v, "ComboBox14"), ComboBox)
        ' After Ctrl+B the list keeps only the items matching the typed text.
        ControlB(posiciones, "andamios")
        Assert.Equal({"Montaje de andamios"}, posiciones.Items.Cast(Of Object)().Select(Function(i) posiciones.GetItemText(i)))
        Elegir(posiciones, "Montaje de andamios")
        Dim subcontratistas = CType(C(v, "ComboBox19"), ComboBox)
        ControlB(subcontratistas, "Subcontrata")
        Assert.Equal({"Andamios Subcontrata SL"}, subcontratistas.Items.Cast(Of Object)().Select(Function(i) subcontratistas.GetItemText(i)))
        Elegir(subcontratistas, "Andamios Subcontrata SL")
        ' A line is filled in before the article search is tried.
        LineaDeAlbaran(v)
        Dim articulos = CType(C(v, "ComboBox17"), ComboBox)
        ControlB(articulos, "tubular")
        ' For articles the search changes the combo's source, which shows in its ValueMember.
        Assert.Equal("articulo_compras", articulos.ValueMember)
        VentanasTests.Cerrar()
    End Sub

    ' A delivery note line of the seed order, for an article alias added first as the user does.
    Private Shared Function LineaDeAlbaran(v As Subcontratas_Mantenimiento) As String
        ' An alias in m3 priced 4 is added with Button8, so it is the article selected for the
        ' line.
        C(v, "ComboBox16").Text = "Andamio i13 por m3"
        C(v, "ComboBox15").Text = "m3"
        C(v, "TextBox38").Text = "4"
        Contestando(Sub() Clic(v, "Button8"))
        ' An order item of the seed data, picked by its shown text.
        Elegir(C(v, "ComboBox23"), "2026_1_77")
        ' Unique per second, built as in OtNueva.
        Dim albaran = "ALB-I13-" & (Now.Ticks \ 10000000 Mod 100000000)
        C(v, "ComboBox3").Text = albaran
        C(v, "TextBox13").Text = "2"
        ' TextBox8 holds the length and TextBox4 the quantity, stored as largo and cantidad; with
        ' price 4 and quantity 6 the line's price is 24,00.
        C(v, "TextBox8").Text = "3,5"
        C(v, "TextBox14").Text = "1"
        C(v, "TextBox4").Text = "6"
        Return albaran
    End Function

    <Fact>
    Public Sub Subcontratas_linea_de_albaran_se_guarda_y_se_lista()
        Dim v = SubcontratasDelAndamio()
        Dim albaran = LineaDeAlbaran(v)
        ' Button1 saves the line with no box.
        Assert.Empty(Contestando(Sub() Clic(v, "Button1")))
        Dim id = AccesoTests.Escalar("SELECT id_albaran FROM gstpr_prod_subc_albaranes WHERE albaran = '" & albaran & "' AND id_subcontratista = '1001_4301' AND id_posicion = 5 AND id_pedido = '2026_1_77'")
        Assert.Equal(3.5D, CDec(AccesoTests.Escalar("SELECT largo FROM gstpr_prod_subc_mant WHERE id_albaran = " & id)))
        Assert.Equal(6D, CDec(AccesoTests.Escalar("SELECT cantidad FROM gstpr_prod_subc_mant WHERE id_albaran = " & id)))
        ' Every cell of every row is read as text; If turns Nothing into "" so ToString does not
        ' fail on empty cells.
        Dim celdas = From r In CType(C(v, "DataGridView1"), DataGridView).Rows.Cast(Of DataGridViewRow)() From c In r.Cells.Cast(Of DataGridViewCell)() Select CStr(If(c.Value, "").ToString())
        Assert.Contains(albaran, celdas)
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Subcontratas_linea_con_dos_incrementos_cuenta_su_cantidad_una_vez()
        ' Guards the list's sums on a line with several applied surcharges: its quantity came out once per surcharge.
        AccesoTests.Escalar("INSERT INTO gstpr_prod_subc_incrementos (nombre, tipo, valor, id_empresa_subcontratista, posicion) VALUES ('Altura i13', 2, 1, '1001_4301', 5), ('Nocturno i13', 2, 1, '1001_4301', 5)")
        Dim v = SubcontratasDelAndamio()
        Dim albaran = LineaDeAlbaran(v)
        ' ToList copies the check boxes before any is checked.
        For Each incremento In C(v, "Panel6").Controls.OfType(Of CheckBox)().ToList()
            incremento.Checked = True
        Next
        Assert.Empty(Contestando(Sub() Clic(v, "Button1")))
        ' Both surcharges are stored as applied to the one line.
        Assert.Equal(2L, Convert.ToInt64(AccesoTests.Escalar("SELECT COUNT(*) FROM gstpr_prod_subc_incr_aplicados AS i JOIN gstpr_prod_subc_mant AS l ON l.id_articulo_albaran = i.id_articulo JOIN gstpr_prod_subc_albaranes AS a ON a.id_albaran = l.id_albaran WHERE a.albaran = '" & albaran & "'")))
        Dim lista = CType(C(v, "DataGridView1"), DataGridView)
        Dim fila = lista.Rows.Cast(Of DataGridViewRow)().First(Function(r) albaran.Equals(r.Cells("albaran").Value))
        ' Worked: quantity 6 with two surcharges must show 6 in the list, not 12.
        Assert.Equal(6D, CDec(fila.Cells("cantidad").Value))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Subcontratas_lista_filtrada_por_albaran_y_articulo()
        Dim v = SubcontratasDelAndamio()
        Dim albaran = LineaDeAlbaran(v)
        Contestando(Sub() Clic(v, "Button1"))
        ' A second alias, priced 9, is saved with quantity 3 under the same delivery note.
        C(v, "ComboBox16").Text = "Andamio i13 volado"
        C(v, "ComboBox15").Text = "m3"
        C(v, "TextBox38").Text = "9"
        Contestando(Sub() Clic(v, "Button8"))
        C(v, "TextBox4").Text = "3"
        Contestando(Sub() Clic(v, "Button1"))
        ' After these three clicks only the second article stays listed, and its row carries the
        ' same delivery note.
        Clic(v, "Button22")
        Clic(v, "Button5")
        Clic(v, "Button27")
        Dim lista = CType(C(v, "DataGridView1"), DataGridView)
        Assert.Equal({"Andamio i13 volado"}, lista.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("articulo").Value)))
        Assert.Equal(albaran, lista.Rows(0).Cells("albaran").Value)
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Subcontratas_albaran_elegido_se_factura()
        Dim v = SubcontratasDelAndamio()
        Dim albaran = LineaDeAlbaran(v)
        Contestando(Sub() Clic(v, "Button1"))
        Dim lista = CType(C(v, "DataGridView1"), DataGridView)
        Dim fila = lista.Rows.Cast(Of DataGridViewRow)().First(Function(r) albaran.Equals(r.Cells("albaran").Value))
        ' A click on column 0 loads that row into the edit fields; the row is then also selected
        ' for the action below.
        GetType(DataGridView).GetMethod("OnCellContentClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lista, {New DataGridViewCellEventArgs(0, fila.Index)})
        lista.ClearSelection()
        fila.Selected = True
        ' Button31 steps through the actions and Button33 carries out the one reached: two steps
        ' lead to invoicing here, three to deleting the delivery note below.
        Clic(v, "Button31")
        Clic(v, "Button31")
        C(v, "ComboBox5").Text = "FAC-I13"
        Assert.Equal({"Albarán Facturado"}, Contestando(Sub() Clic(v, "Button33")))
        Assert.Equal("FAC-I13", AccesoTests.Escalar("SELECT factura FROM gstpr_prod_subc_albaranes WHERE albaran = '" & albaran & "'"))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Subcontratas_linea_elegida_en_la_lista_se_modifica_y_el_albaran_se_elimina()
        Dim v = SubcontratasDelAndamio()
        Elegir(C(v, "ComboBox4"), "OT-001-1")
        Dim albaran = LineaDeAlbaran(v)
        Contestando(Sub() Clic(v, "Button1"))
        Dim id = AccesoTests.Escalar("SELECT id_albaran FROM gstpr_prod_subc_albaranes WHERE albaran = '" & albaran & "'")
        Dim lista = CType(C(v, "DataGridView1"), DataGridView)
        Dim fila = lista.Rows.Cast(Of DataGridViewRow)().First(Function(r) r.Cells.Cast(Of DataGridViewCell)().Any(Function(c) albaran.Equals(c.Value)))
        GetType(DataGridView).GetMethod("OnCellContentClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lista, {New DataGridViewCellEventArgs(0, fila.Index)})
        ' The loaded quantity is shown with two decimals, "6,00".
        Assert.Equal("6,00", C(v, "TextBox4").Text)

        C(v, "TextBox4").Text = "9"
        ' Button32 picks modifying the line, which Button33 applies.
        Clic(v, "Button32")
        Assert.Equal({"Línea Modificada"}, Contestando(Sub() Clic(v, "Button33")))
        Assert.Equal(9D, CDec(AccesoTests.Escalar("SELECT cantidad FROM gstpr_prod_subc_mant WHERE fecha_eliminar IS NULL AND id_albaran = " & id)))
        ' The line keeps the OT picked as OT-001-1, the one IdOt finds.
        Assert.Equal(IdOt(), CInt(AccesoTests.Escalar("SELECT id_not FROM gstpr_prod_subc_mant WHERE fecha_eliminar IS NULL AND id_albaran = " & id)))

        For n = 1 To 3
            Clic(v, "Button31")
        Next
        Assert.Equal({"Albarán Eliminado"}, Contestando(Sub() Clic(v, "Button33")))
        ' Deleting stamps fecha_eliminar on the delivery note; the row stays.
        Assert.IsType(Of Date)(AccesoTests.Escalar("SELECT fecha_eliminar FROM gstpr_prod_subc_albaranes WHERE id_albaran = " & id))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Parte_diario_abre_con_el_responsable_el_asunto_y_la_rejilla_base()
        ConParteDiario(Sub(f)
                           ' A new report opens with responsible 1, the responsible's name, the
                           ' asunto, and a grid of four base columns only.
                           Assert.Equal("1", C(f, "TextBox94").Text)
                           Assert.Equal("Prueba, Tecnico_1", C(f, "TextBox95").Text)
                           Assert.Equal("OBRA-PRUEBA", C(f, "ComboBox1").Text)
                           Dim rejilla = CType(C(f, "DataGridView10"), DataGridView)
                           Assert.Equal({"Nombre", "Total_N", "Total_E", "Observaciones"}, rejilla.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.Name))
                       End Sub)
    End Sub

    <Fact>
    Public Sub Parte_diario_horas_piden_empleado_y_suman_en_el_bloque_de_la_OT()
        Dim mensajes = ConParteDiario(Sub(f)
                                          Dim rejilla = OchoHoras(f)
                                          ' Four base columns plus twelve for the block added by
                                          ' OchoHoras.
                                          Assert.Equal(4 + 12, rejilla.ColumnCount)
                                          Assert.Equal(8.0, CDbl(rejilla.Rows(0).Cells("Total_N").Value))
                                          ' Re-editing replaces the cell: 8 and then 2,5 leave 2.5
                                          ' in Total_N, not 10.5.
                                          Editar(rejilla, 0, 4, "2,5")
                                          Assert.Equal(2.5, CDbl(rejilla.Rows(0).Cells("Total_N").Value))
                                          ' Row 1 has no employee, so its hours are cleared and a
                                          ' box asks for one, the only message of the test.
                                          Editar(rejilla, 1, 4, "3")
                                          Assert.Equal("", rejilla.Rows(1).Cells(4).Value)
                                      End Sub)
        Assert.Equal({"Introduzca un empleado, por favor"}, mensajes)
    End Sub

    <Fact>
    Public Sub Parte_diario_sin_horas_se_guarda()
        ' Seconds mod 3000 move the day up to 2999 days past the base, so repeated runs seldom
        ' land on a day that already has a report of responsible 1.
        Dim fecha = New Date(2065, 1, 1).AddDays(Now.Ticks \ 10000000 Mod 3000)
        Dim mensajes = ConParteDiario(Sub(f)
                                          CType(C(f, "DateTimePicker6"), DateTimePicker).Value = fecha
                                          ' Button77 saves even with an empty grid and reports the
                                          ' new number.
                                          Clic(f, "Button77")
                                      End Sub)
        ' The number in the message must be the id of responsible 1's report for that day.
        Dim id = AccesoTests.Escalar("SELECT id_prod_parte FROM gstpr_prod_partes_horas WHERE responsable = 1 AND fecha = '" & fecha.ToString("yyyy-MM-dd") & "'")
        Assert.Equal({"Se ha guardado el parte con número " & id}, mensajes)
    End Sub

    <Fact>
    Public Sub Parte_diario_se_guarda_con_sus_horas_y_su_asunto()
        Dim fecha = New Date(2040, 1, 1).AddDays(Now.Ticks \ 10000000 Mod 3000)
        Dim mensajes = ConParteDiario(Sub(f)
                                          CType(C(f, "DateTimePicker6"), DateTimePicker).Value = fecha
                                          OchoHoras(f)
                                          Clic(f, "Button77")
                                      End Sub)
        Dim id = AccesoTests.Escalar("SELECT id_prod_parte FROM gstpr_prod_partes_horas WHERE responsable = 1 AND fecha = '" & fecha.ToString("yyyy-MM-dd") & "'")
        Assert.Equal({"Se ha guardado el parte con número " & id}, mensajes)
        ' Eight normal hours of employee 1 are stored for OT-001 under the report, and the report
        ' is linked to asunto 1.
        Assert.Equal(8D, CDec(AccesoTests.Escalar("SELECT normales FROM gstpr_prod_datos_partes_horas WHERE cod_empleado = 1 AND id_not = " & IdOt() & " AND id_prod_parte = " & id)))
        Assert.Equal(1, CInt(AccesoTests.Escalar("SELECT id_asunto FROM gstpr_prod_partes_horas_asuntos WHERE id_prod_parte = " & id)))
    End Sub

    ' "Añadir subasunto" with the OT not fixed, then "Añadir OT": the hours are saved in that OT.
    <Fact>
    Public Sub Parte_diario_OT_añadida_al_subasunto_se_guarda_con_sus_horas()
        Dim fecha = New Date(2060, 1, 1).AddDays(Now.Ticks \ 10000000 Mod 3000)
        ConParteDiario(Sub(f)
                           CType(C(f, "DateTimePicker6"), DateTimePicker).Value = fecha
                           Elegir(C(f, "ComboBox8"), "01 General")
                           Elegir(C(f, "ComboBox9"), "OT-001")
                           ' Both buttons are brought to "Fijar", the state in which OT and
                           ' sub-asunto are not fixed.
                           If C(f, "Button90").Text <> "Fijar" Then Clic(f, "Button90")
                           If C(f, "Button89").Text <> "Fijar" Then Clic(f, "Button89")
                           ' Button79 adds the sub-asunto's block, then Button82 adds the OT to
                           ' it.
                           Clic(f, "Button79")
                           Clic(f, "Button82")
                           If C(f, "Button75").BackColor <> Drawing.Color.Tomato Then Clic(f, "Button75")
                           Dim rejilla = CType(C(f, "DataGridView10"), DataGridView)
                           ElegirEnCelda(rejilla, 0, 0, "Prueba, Tecnico_1")
                           Editar(rejilla, 0, 4, "5")
                           Clic(f, "Button77")
                       End Sub)
        ' Five hours found under OT-001 show the OT added afterwards is the one the hours are
        ' saved in.
        Assert.Equal(5D, CDec(AccesoTests.Escalar("SELECT d.normales FROM gstpr_prod_datos_partes_horas AS d JOIN gstpr_prod_partes_horas AS p ON p.id_prod_parte = d.id_prod_parte WHERE p.responsable = 1 AND p.fecha = '" & fecha.ToString("yyyy-MM-dd") & "' AND d.id_not = " & IdOt())))
    End Sub

    ' The workbook stays open and unsaved in the visible Excel; the stand-in writes it as LibroN.xlsx,
    ' read back here: the column names in the first row, the hours below.
    <Fact>
    Public Sub Parte_diario_rejilla_a_Excel()
        Dim desde = Now.AddSeconds(-1)
        Dim columna As String = Nothing
        Dim mensajes = ConParteDiario(Sub(f)
                                          ' Column 4 is the block's first column; its name is
                                          ' looked for in the exported sheet's first row.
                                          columna = OchoHoras(f).Columns(4).Name
                                          ' Button84 exports the grid without any box.
                                          Clic(f, "Button84")
                                      End Sub)
        Assert.Empty(mensajes)
        ' Libro_mostrado reads the workbook written since desde and returns the cells of the
        ' column with that name.
        Dim hoja = ExportarTests.Libro_mostrado(desde, columna)
        Assert.Contains("8", hoja)
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Subcontratas_lista_a_Excel()
        Dim v = SubcontratasDelAndamio()
        Dim albaran = LineaDeAlbaran(v)
        Contestando(Sub() Clic(v, "Button1"))
        Dim desde = Now.AddSeconds(-1)
        ' Button26 exports the list without any box; looking up the delivery note returns the
        ' cells that include the article alias.
        Assert.Empty(Contestando(Sub() Clic(v, "Button26")))
        Assert.Contains("Andamio i13 por m3", ExportarTests.Libro_mostrado(desde, albaran))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Subcontratas_precio_de_la_linea_al_teclear()
        Dim v = SubcontratasDelAndamio()
        LineaDeAlbaran(v)
        ' Worked: price 4 by quantity 6 gives 24,00; typing 7,5 makes it 30,00 in both TextBox11
        ' and TextBox2 without any button.
        Assert.Equal("24,00", C(v, "TextBox11").Text)
        C(v, "TextBox4").Text = "7,5"
        Assert.Equal("30,00", C(v, "TextBox11").Text)
        Assert.Equal("30,00", C(v, "TextBox2").Text)
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Subcontratas_identificador_nuevo_se_vincula_al_alias()
        Dim v = SubcontratasDelAndamio()
        LineaDeAlbaran(v)
        ' The alias added by LineaDeAlbaran is the one selected.
        Dim alias_ = CType(C(v, "ComboBox16"), ComboBox).SelectedValue
        Dim identificador = "ID-I13-" & (Now.Ticks \ 10000000 Mod 100000000)
        C(v, "ComboBox2").Text = identificador
        ' Button2 saves the typed identifier linked to that alias and selects it in ComboBox2.
        Assert.Empty(Contestando(Sub() Clic(v, "Button2")))
        Dim id = AccesoTests.Escalar("SELECT id_identificador FROM gstpr_mnto_posicion_gastos WHERE identificador = '" & identificador & "' AND id_articulo = " & alias_)
        Assert.Equal(id, CType(C(v, "ComboBox2"), ComboBox).SelectedValue)
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Subcontratas_andamio_elegido_en_la_lista_se_cierra()
        Dim v = SubcontratasDelAndamio()
        Dim albaran = LineaDeAlbaran(v)
        Contestando(Sub() Clic(v, "Button1"))
        Dim lista = CType(C(v, "DataGridView1"), DataGridView)
        Dim fila = lista.Rows.Cast(Of DataGridViewRow)().First(Function(r) r.Cells.Cast(Of DataGridViewCell)().Any(Function(c) albaran.Equals(c.Value)))
        ' A click on column 0 loads the line to be closed.
        GetType(DataGridView).GetMethod("OnCellContentClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lista, {New DataGridViewCellEventArgs(0, fila.Index)})
        ' The time of day is dropped: f_fin is checked against midnight of the picked day.
        CType(C(v, "DateTimePicker4"), DateTimePicker).Value = New Date(2026, 5, 14, 17, 30, 0)
        ' Button15 closes the line with no box.
        Assert.Empty(Contestando(Sub() Clic(v, "Button15")))
        Dim linea = "SELECT {0} FROM gstpr_prod_subc_mant AS l JOIN gstpr_prod_subc_albaranes AS a ON a.id_albaran = l.id_albaran WHERE a.albaran = '" & albaran & "'"
        Assert.True(CBool(AccesoTests.Escalar(String.Format(linea, "l.cerrado"))))
        Assert.Equal(New Date(2026, 5, 14), CDate(AccesoTests.Escalar(String.Format(linea, "l.f_fin"))))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Parte_diario_se_guarda_y_se_conforma_en_produccion()
        Dim fecha = New Date(2045, 1, 1).AddDays(Now.Ticks \ 10000000 Mod 3000)
        Dim mensajes = ConParteDiario(Sub(f)
                                          CType(C(f, "DateTimePicker6"), DateTimePicker).Value = fecha
                                          ' 7,5 replaces the eight hours before saving.
                                          Editar(OchoHoras(f), 0, 4, "7,5")
                                          ' Button78 saves the report and conforms it in
                                          ' Form_Produccion in one step.
                                          Clic(f, "Button78")
                                      End Sub)
        Dim id = AccesoTests.Escalar("SELECT id_prod_parte FROM gstpr_prod_partes_horas WHERE responsable = 1 AND fecha = '" & fecha.ToString("yyyy-MM-dd") & "'")
        ' Producción first asks whether to record the OT's permit signature time (answered Yes).
        Assert.Equal("Se ha generado el parte  con número " & id & " y conformado completamente", mensajes.Last())
        ' The report's line is marked conformed, and 7.5 hours reach production for employee 1 on
        ' that day and OT.
        Assert.True(CBool(AccesoTests.Escalar("SELECT linea_conformada FROM gstpr_prod_datos_partes_horas WHERE id_prod_parte = " & id)))
        Assert.Equal(7.5D, CDec(AccesoTests.Escalar("SELECT SUM(hr) FROM gstpr_prod_produccion WHERE id_empleado = 1 AND fecha = '" & fecha.ToString("yyyy-MM-dd") & "' AND id_not = " & IdOt())))
    End Sub

    <Fact>
    Public Sub Parte_diario_de_una_fecha_se_carga_al_elegirla()
        Dim fecha = New Date(2050, 1, 1).AddDays(Now.Ticks \ 10000000 Mod 3000)
        ConParteDiario(Sub(f)
                           CType(C(f, "DateTimePicker6"), DateTimePicker).Value = fecha
                           OchoHoras(f)
                           Clic(f, "Button77")
                       End Sub)
        Dim id = AccesoTests.Escalar("SELECT id_prod_parte FROM gstpr_prod_partes_horas WHERE responsable = 1 AND fecha = '" & fecha.ToString("yyyy-MM-dd") & "'")
        Dim mensajes = ConParteDiario(Sub(f)
                           Dim fecha_ = CType(C(f, "DateTimePicker6"), DateTimePicker)
                           ' The next day has no report, so TextBox101, the report number, stays
                           ' empty.
                           fecha_.Value = fecha.AddDays(1)
                           Assert.Equal("", C(f, "TextBox101").Text)
                           ' A block for each sub-asunto and OT, scrolled to its right end in a
                           ' laptop-sized window: the report loaded then is drawn.
                           f.Size = New Drawing.Size(1024, 700)
                           If C(f, "Button90").Text = "Fijar" Then Clic(f, "Button90")
                           Dim subasuntos = CType(C(f, "ComboBox8"), ComboBox), ots = CType(C(f, "ComboBox9"), ComboBox)
                           ' Every sub-asunto is combined with every OT, one click of Button79 for
                           ' each pair, so the grid is at its widest when the report is loaded.
                           For s = 0 To subasuntos.Items.Count - 1
                               subasuntos.SelectedIndex = s
                               For i = 0 To ots.Items.Count - 1
                                   ots.SelectedIndex = i
                                   Clic(f, "Button79")
                               Next
                           Next
                           OrdenesMaterialesTests.Desplazar(CType(C(f, "DataGridView10"), DataGridView))
                           ' Going back to the saved day loads its report: its number, and
                           ' employee 1 in the Nombre cell.
                           fecha_.Value = fecha
                           Assert.Equal(CStr(id), C(f, "TextBox101").Text)
                           Assert.Equal(1, CInt(CType(C(f, "DataGridView10"), DataGridView).Rows(0).Cells("Nombre").Value))
                           ' Hours added to the loaded report are saved under its number.
                           OchoHoras(f)
                           Clic(f, "Button77")
                       End Sub)
        Assert.Equal("Se ha guardado el parte con número " & id, mensajes.Last())
        ' Worked: 8 hours saved first plus 8 added now give 16 under the same report number.
        Assert.Equal(16D, CDec(AccesoTests.Escalar("SELECT SUM(normales) FROM gstpr_prod_datos_partes_horas WHERE id_prod_parte = " & id)))
    End Sub

    <Fact>
    Public Sub Parte_diario_se_duplica_a_otra_fecha_valida()
        Dim fecha = New Date(2055, 1, 1).AddDays(Now.Ticks \ 10000000 Mod 3000)
        Dim mensajes = ConParteDiario(Sub(f)
                                          CType(C(f, "DateTimePicker6"), DateTimePicker).Value = fecha
                                          OchoHoras(f)
                                          Clic(f, "Button77")
                                          ' Moving away and back reloads the saved report before
                                          ' it is duplicated.
                                          CType(C(f, "DateTimePicker6"), DateTimePicker).Value = fecha.AddDays(1)
                                          CType(C(f, "DateTimePicker6"), DateTimePicker).Value = fecha
                                          ' Button76 asks for the target day in an input box; the
                                          ' first answer is not a valid day, so the picker stays
                                          ' where it was and the format message is shown.
                                          Clic(f, "Button76")
                                          Assert.Equal(fecha, CType(C(f, "DateTimePicker6"), DateTimePicker).Value.Date)
                                          ' The second answer is a valid day: the picker moves
                                          ' there and, with no report on that day, TextBox101 is
                                          ' empty.
                                          Clic(f, "Button76")
                                          Assert.Equal(New Date(2031, 3, 15), CType(C(f, "DateTimePicker6"), DateTimePicker).Value.Date)
                                          Assert.Equal("", C(f, "TextBox101").Text)
                                      End Sub, "31/02/2031", "15/03/2031")
        Assert.Equal("la fecha introducida no tiene el formato correcto", mensajes.Last())
    End Sub

    <Fact>
    Public Sub Parte_diario_bloque_elegido_se_vacia_y_se_quita()
        ConParteDiario(Sub(f)
                           Dim rejilla = OchoHoras(f)
                           ' A left click on the header of column 4, row index -1, selects the
                           ' block as a user's click does.
                           GetType(DataGridView).GetMethod("OnColumnHeaderMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(rejilla, {New DataGridViewCellMouseEventArgs(4, -1, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))})
                           ' Button81 empties the selected block: Total_N falls to 0 and the hours
                           ' cell becomes "".
                           Clic(f, "Button81")
                           Assert.Equal(0.0, CDbl(rejilla.Rows(0).Cells("Total_N").Value))
                           Assert.Equal("", rejilla.Rows(0).Cells(4).Value)
                           ' Button80 removes the block's columns, leaving the four base ones.
                           Clic(f, "Button80")
                           Assert.Equal(4, rejilla.ColumnCount)
                       End Sub)
    End Sub

    <Fact>
    Public Sub Parte_diario_marca_Cybenor_en_produccion_y_se_cierra()
        ConParteDiario(Sub(f)
                           ' The flag is read from Form_Produccion through Miembro because it is
                           ' not public.
                           Dim antes = CInt(Miembro(Application.OpenForms.OfType(Of Form_Produccion)().Last(), "guardar_Cybenor"))
                           Clic(f, "Button67")
                           ' 1 - antes turns 0 into 1 and 1 into 0, so Button67 toggles the flag
                           ' in Form_Produccion.
                           Assert.Equal(1 - antes, CInt(Miembro(Application.OpenForms.OfType(Of Form_Produccion)().Last(), "guardar_Cybenor")))
                           ' Button50 hides the report window; ConParteDiario's Close still ends
                           ' the dialog afterwards.
                           Clic(f, "Button50")
                           Assert.False(f.Visible)
                       End Sub)
    End Sub
End Class
