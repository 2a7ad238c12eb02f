' Button15 switches between loading the homologation-candidates grid and the welders grid, keeping
' the mode in convocadosProcHomolog and showing it through the button's colour.
Imports MySqlConnector
Partial Public Class HomologacionSoldador
    Inherits Form


    Private Sub Convocados_Proceso_Homologacion_Click(ByVal sender As Button, e As EventArgs) Handles Button15.Click
        Dim HomologSoldador As New ConsultasHomologacionSoldador(CStr(id_asunto_), _auth_id, CStr(id_cliente_))

        ' Only 0 and 1 switch modes; any other flag value leaves the colour and grid as they are.
        If convocadosProcHomolog = 0 Then
            convocadosProcHomolog = 1
            sender.BackColor = Color.PaleGreen
            DtgCandidatosProcesoHomologacion()
        ElseIf convocadosProcHomolog = 1 Then
            convocadosProcHomolog = 0
            sender.BackColor = SystemColors.Control
            DtgSoldadores()
        End If
    End Sub

End Class
