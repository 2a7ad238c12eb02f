Imports Xunit

' Windows Forms under Mono takes one window thread at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each window opened from the start form's Abrir box as a user does it: logged in as the seed user
''' with the seed project OBRA-PRUEBA chosen. Each test reads a value the window's Load filled from
''' db/seed.sql.
''' </summary>
Public Class VentanasTests

    ' Logs in, clicks the start form's button and returns the window it opened.
    Friend Shared Function Abrir(Of T As Form)(boton As String) As T
        ' Background workers hand their results back through the window's message loop, as in the program.
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        ' The start form is the program's default instance, which the mail senders read the user from.
        Dim formularios = GetType(Formulario_Acceso).Assembly.GetType("NorlaLor.My.MyProject").GetProperty("Forms", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
        Dim acceso As Formulario_Acceso = formularios.GetType().GetProperty("Formulario_Acceso").GetValue(formularios)
        AccesoTests.Entrar(acceso, "tecnico", "norlalor")
        CType(AccesoTests.Control(acceso, boton), Button).PerformClick()
        Return Application.OpenForms.OfType(Of T)().Last()
    End Function

    ' Lets the window's background workers hand their results back to it.
    Friend Shared Sub Esperar(hecho As Func(Of Boolean))
        Dim limite = Now.AddSeconds(30)
        While Not hecho() AndAlso Now < limite
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
    End Sub

    Friend Shared Function Texto(f As Form, nombre As String) As String
        Return AccesoTests.Control(f, nombre).Text
    End Function

    Friend Shared Sub Cerrar()
        For Each f In Application.OpenForms.Cast(Of Form)().ToList()
            f.Close()
        Next
        Application.DoEvents()
        ' The default instances that were created and never shown are disposed here, on the window thread,
        ' not by Mono's finalizer thread while the next test builds its windows.
        Dim formularios = GetType(Formulario_Acceso).Assembly.GetType("NorlaLor.My.MyProject").GetProperty("Forms", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
        For Each campo In formularios.GetType().GetFields(Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Dim f = TryCast(campo.GetValue(formularios), Form)
            If f IsNot Nothing AndAlso Not f.IsDisposed Then f.Dispose()
        Next
        ' Windows that were created and never shown are finalized now, not while the next test builds its own.
        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub

    ' Closing the window writes the end of the session into the access row the log-in wrote.
    Friend Shared Sub Cierra_la_sesion(v As Form)
        Dim id_acceso = Application.OpenForms.OfType(Of Formulario_Acceso)().Last().id_acceso
        v.Close()
        Assert.IsType(Of Date)(AccesoTests.Escalar("SELECT fecha_salida FROM gstpr_acceso WHERE id_acceso = " & id_acceso))
    End Sub

    <Fact>
    Public Sub Welding_Book_lista_los_isometricos_del_asunto()
        Dim v = Abrir(Of NorlalorWeldingBook)("Button2")
        Dim celdas = From g In Todos(v).OfType(Of DataGridView)()
                     From r In g.Rows.Cast(Of DataGridViewRow)() From c In r.Cells.Cast(Of DataGridViewCell)()
                     Select CStr(If(c.Value, "").ToString())
        Assert.Contains("ISO-001", celdas)
        Assert.Equal("OBRA-PRUEBA", Texto(v, "Button2"))
        Cerrar()
    End Sub

    <Fact>
    Public Sub Isometricos_elige_el_asunto_y_al_cerrar_cierra_la_sesion()
        Dim v = Abrir(Of Isometrico)("Button3")
        Dim asunto = CType(AccesoTests.Control(v, "ComboBox23"), ComboBox)
        Assert.Equal(1, asunto.SelectedValue)
        Assert.Equal("OBRA-PRUEBA", asunto.GetItemText(asunto.SelectedItem))
        Cierra_la_sesion(v)
        Cerrar()
    End Sub

    <Fact>
    Public Sub Produccion_marca_el_asunto_y_al_cerrar_cierra_la_sesion()
        Dim v = Abrir(Of Form_Produccion)("Button4")
        Dim asunto = Todos(AccesoTests.Control(v, "Panel1")).OfType(Of RadioButton)().Single(Function(r) r.Checked)
        Assert.Equal("OBRA-PRUEBA", asunto.Text)
        Cierra_la_sesion(v)
        Cerrar()
    End Sub

    <Fact>
    Public Sub Ordenes_de_fabricacion_lista_los_isometricos_del_asunto()
        Dim v = Abrir(Of OrdenFabricacionIsometrico)("Button5")
        Dim isometricos = CType(AccesoTests.Control(v, "ComboBox1"), ComboBox)
        Assert.Contains("ISO-001", isometricos.Items.Cast(Of Object)().Select(Function(i) isometricos.GetItemText(i)))
        Cerrar()
    End Sub

    <Fact>
    Public Sub Control_de_materiales_elige_la_delegacion_del_asunto()
        Dim v = Abrir(Of ControlMateriales)("Button6")
        Esperar(Function() Texto(v, "ComboBox6") <> "")
        Assert.Equal("Central", Texto(v, "ComboBox6"))
        Cerrar()
    End Sub

    <Fact>
    Public Sub Homologacion_elige_la_delegacion()
        Dim v = Abrir(Of HomologacionSoldador)("Button7")
        Esperar(Function() Texto(v, "ComboBox1") <> "")
        Assert.Equal("Central", Texto(v, "ComboBox1"))
        Cerrar()
    End Sub

    Friend Shared Function Todos(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(h) {h}.Concat(Todos(h)))
    End Function
End Class
