' Handles one button click that creates a production report for the picked date and the employee
' number typed in, saves it, loads its subjects, and then conforms each of its detail rows. Each
' row's underscore-separated dato_parte record is unpacked into quantity, flags and ids. The row's
' normal, extra and hcl hours are recorded through Form_Produccion.introducir_horas_produccion.
' The line is then marked conformed, followed by the report for that row's subject. The steps run
' in a fixed order because each later call takes the id_not returned by generar_parte_produccion.
Partial Public Class FormParteDiario
    Inherits System.Windows.Forms.Form

    Private Sub Button78_Click(sender As Object, e As EventArgs) Handles Button78.Click
        ' Month and day are zero-padded, so a picker value on March 7 yields a string ending in
        ' "-03-07".
        Dim fecha As String = DateTimePicker6.Value.Year & "-" & Format(DateTimePicker6.Value.Month, "00") & "-" & Format(DateTimePicker6.Value.Day, "00")
        ' Integer.Parse throws on empty or non-numeric text, and this happens before any report is
        ' generated.
        Dim num_empleado As Integer = Integer.Parse(TextBox94.Text)
        Dim parte As New Parte_Diario(asunto, _auth_id, id_cliente, id_obra_generica)
        Dim id_not As Integer = parte.generar_parte_produccion(fecha, num_empleado)
        parte.guardar_parte_de_produccion2(id_not)
        parte.cargar_asuntos_parte(id_not)
        Dim det_ot_a_conformar As New DataTable
        ' If this returns no rows, the loop is skipped and only the report is created before the
        ' message appears.
        det_ot_a_conformar = parte.datos_ot_partes_a_conformar(-1, id_not)
        Dim c_total As New Consultas_Form_Produccion(asunto, _auth_id, id_cliente)
        For Each fila In det_ot_a_conformar.rows
            Dim id_not_det As Integer = fila.Item("id_not")
            Dim n_ot As String = fila.Item("n_ot")
            Dim id_subasunto As Integer = fila.Item("id_subasunto")
            Dim subasunto As String = fila.item("subasunto")
            Dim id_asunto As Integer = parte.extraer_asunto(id_subasunto)
            Dim num_empleado_det As Integer = fila.item("cod_empleado")
            Dim id_linea As Integer = fila.Item("id_linea")
            ' dato_parte is an underscore-separated record: 0 is the quantity, 1 and 2 the normal
            ' and extra flags; field 12 is never read. The quantity is written with a dot (Val).
            Dim dato_parte As Double = Val(fila.item("dato_parte").split("_")(0))
            Dim tipo_dato As Integer = fila.item("dato_parte").split("_")(1)
            Dim hr_N As Double
            ' For example, a record starting "2.5_1_0" gives hr_N 2.5 and hr_E 0.
            If tipo_dato = 1 Then hr_N = dato_parte Else hr_N = 0
            Dim tipo_dato_e As Integer = fila.item("dato_parte").split("_")(2)
            Dim hr_E As Double
            If tipo_dato_e = 1 Then hr_E = dato_parte Else hr_E = 0
            Dim id_sublinea As Integer = fila.item("dato_parte").split("_")(3)
            Dim id_causa As Integer = fila.item("dato_parte").split("_")(4)
            Dim id_incidencia As Integer = 0
            Dim id_zona As Integer = fila.item("dato_parte").split("_")(5)
            Dim id_maquina As Integer = fila.item("dato_parte").split("_")(6)
            Dim id_seccion As Integer = fila.item("dato_parte").split("_")(7)
            Dim hcl_N As Double = 0
            Dim hcl_E As Double = 0
            Dim tipo_hcl As Integer = fila.item("dato_parte").split("_")(8)
            ' hcl hours copy the quantity only when field 8 is 1 and the matching normal or extra
            ' flag is also 1.
            If tipo_dato = 1 And tipo_hcl = 1 Then hcl_N = dato_parte
            If tipo_dato_e = 1 And tipo_hcl = 1 Then hcl_E = dato_parte
            ' Both IIf branches evaluate to the field's own value, so aniadir is simply field 9 as
            ' an Integer.
            Dim aniadir As Integer = IIf(fila.item("dato_parte").split("_")(9) = 0, 0, fila.item("dato_parte").split("_")(9))
            Dim id_proyecto As Integer = fila.item("dato_parte").split("_")(10)
            Dim id_tipo_proyecto As Integer = IIf(fila.item("dato_parte").split("_")(11) = -1, -1, fila.item("dato_parte").split("_")(11))
            Dim id_zona_proyecto As Integer = IIf(fila.item("dato_parte").split("_")(13) = 0, 0, fila.item("dato_parte").split("_")(13))
            Dim festivo As Boolean = False
            Dim suma_horas_laboral As DataTable = c_total.GetTotal_Horas_Empleados(num_empleado_det, fecha)
            Dim hr_n_diario As Double = 0
            Dim hr_e_diario As Double = 0
            Dim hcl_n_diario As Double = 0
            Dim hcl_e_diario As Double = 0
            ' If several total rows come back, the last one's values are kept; with none, all four
            ' stay 0.
            For Each fil In suma_horas_laboral.rows
                hr_n_diario = fil.item("hr_N")
                hr_e_diario = fil.item("hr_E")
                hcl_n_diario = fil.item("hcl_N")
                hcl_e_diario = fil.item("hcl_E")
            Next

            Dim obs_partes_aprod As String = c_total.Getgrabar(CheckBox23, 1, num_empleado_det, id_obra_generica)

            ' The additional hours passed on are the same values as the row's normal and extra
            ' hours.
            Dim Hr_adicional_N As Double = hr_N
            Dim Hr_adicional_E As Double = hr_E
            Dim tipohorario As Integer = 14
            Dim mes_festivo As String = Nothing
            ' The row's employee and the form's num_empleado are passed separately, with
            ' tipohorario fixed at 14 and no holiday month.
            Form_Produccion.introducir_horas_produccion(num_empleado_det, id_sublinea, id_zona, id_subasunto, fecha, id_seccion, id_causa, id_incidencia, mes_festivo, aniadir, tipohorario, num_empleado, hr_N, hr_E, Hr_adicional_N, Hr_adicional_E, hcl_N, hcl_E, id_proyecto, id_tipo_proyecto, id_not_det, id_asunto, obs_partes_aprod, id_zona_proyecto)
            parte.marcar_linea_conformada(id_linea)
            ' This runs once per row with the same id_not, each time using that row's derived
            ' id_asunto.
            parte.marcar_parte_conformado(id_not, id_asunto)
        Next
        MsgBox("Se ha generado el parte  con número " & id_not & " y conformado completamente")

    End Sub

End Class
