Imports Xunit

''' <summary>
''' Form_Produccion opened from the start form's "Producción" button (seed user, project OBRA-PRUEBA),
''' with the windows it opens: Tipo_mo_solvirel and Cybenor. Each test uses the issue-11 rows of
''' db/seed.sql: employees 1101-1103, OTs OT-I11A (1101) and OT-I11P (1102, preventive), contract
''' line 1101 and daily part 1101.
''' </summary>
Public Class FormProduccionTests

    Private Shared Function C(Of T As Control)(f As Form, nombre As String) As T
        Return CType(AccesoTests.Control(f, nombre), T)
    End Function

    ' Opens the window and waits for the lists its worker loads.
    Private Shared Function Abrir() As Form_Produccion
        Dim v = VentanasTests.Abrir(Of Form_Produccion)("Button4")
        VentanasTests.Esperar(Function() C(Of ComboBox)(v, "ComboBox16").Items.Count > 0)
        Return v
    End Function

    ' Picks the OT, the team leader, the day and the employee as a user does, in that order.
    Private Shared Sub Elegir(v As Form, ot As Integer, dia As Date, Optional empleado As Integer = 0)
        C(Of ComboBox)(v, "ComboBox5").SelectedValue = ot
        C(Of ComboBox)(v, "ComboBox1").SelectedValue = 1
        C(Of DateTimePicker)(v, "DateTimePicker1").Value = dia
        If empleado <> 0 Then C(Of ComboBox)(v, "ComboBox16").SelectedValue = empleado
    End Sub

    Private Shared Sub Horas(v As Form, normales As Decimal, Optional extras As Decimal = 0)
        C(Of NumericUpDown)(v, "NumericUpDown1").Value = normales
        C(Of NumericUpDown)(v, "NumericUpDown2").Value = normales
        C(Of NumericUpDown)(v, "NumericUpDown4").Value = extras
        C(Of NumericUpDown)(v, "NumericUpDown3").Value = extras
    End Sub

    Private Shared Function Guardar(v As Form, Optional respuesta As DialogResult = DialogResult.Yes) As List(Of String)
        Return Contestando(Sub() C(Of Button)(v, "Button2").PerformClick(), Sub(d) Responder(d, respuesta))
    End Function

    Private Shared Function Valor(sql As String) As Object
        Return AccesoTests.Escalar(sql)
    End Function

    <Fact>
    Public Sub Horas_de_un_empleado_se_guardan_en_la_OT_y_el_reten_apunta_a_su_fila()
        Dim v = Abrir()
        Elegir(v, 1101, #2026-02-10#, 1101)
        Horas(v, 6.5D)
        C(Of CheckBox)(v, "CheckBox7").Checked = True
        Guardar(v, DialogResult.No)

        Dim id = Valor("SELECT id_produccion FROM gstpr_prod_produccion WHERE id_empleado = 1101 AND fecha = '2026-02-10' AND id_not = 1101 AND hr = 6.5 AND id_tipohora = 1 AND id_jefeequipo = 1 AND id_subasunto = 1")
        Assert.NotNull(id)
        Assert.Equal(1101L, Convert.ToInt64(Valor("SELECT id_not FROM gstpr_prod_reten WHERE id_produccion = " & id)))
        Assert.Equal(1L, Convert.ToInt64(Valor("SELECT cod_ultimo_responsable FROM gstpr_prod_ultimo_responsable WHERE cod_empleado = 1101")))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Las_extras_del_dia_no_cuentan_como_normales_al_comprobar_el_limite()
        Dim v = Abrir()
        Elegir(v, 1101, #2026-02-12#, 1102)
        Horas(v, 6, 3)
        Guardar(v)
        Horas(v, 2)
        Assert.DoesNotContain(Guardar(v), Function(m) m.Contains("supera"))
        Horas(v, 1)
        Assert.Single(Guardar(v, DialogResult.No), Function(m) m.StartsWith("Olaberri, Julia tiene 8/3 horas  normales"))
        Assert.Equal(8D, CDec(Valor("SELECT SUM(hr) FROM gstpr_prod_produccion WHERE id_empleado = 1102 AND fecha = '2026-02-12' AND id_tipohora = 1")))
        VentanasTests.Cerrar()
    End Sub

    <Fact>
    Public Sub Lista_de_empleados_guarda_cada_uno_con_su_jefe_de_equipo()
        Dim v = Abrir()
        Elegir(v, 1101, #2026-02-13#)
        C(Of Button)(v, "Button32").PerformClick()
        Dim lista = C(Of DataGridView)(v, "DataGridView9")
        lista.Rows.Add(New Object() {1101})
        lista.Rows.Add(New Object() {1102})
        C(Of ComboBox)(v, "ComboBox16").SelectedValue = 1101
        Horas(v, 3)
        Guardar(v)
        C(Of Button)(v, "Button32").PerformClick()
        Assert.Equal(6D, CDec(Valor("SELECT SUM(hr) FROM gstpr_prod_produccion WHERE id_empleado IN (1101, 1102) AND fecha = '2026-02-13' AND id_not = 1101")))
        Assert.Equal(1L, Convert.ToInt64(Valor("SELECT cod_ultimo_responsable FROM gstpr_prod_ultimo_responsable WHERE cod_empleado = 1102")))
        VentanasTests.Cerrar()
    End Sub
End Class
