' Partial form code that drives the embedded PDF viewer, forwards an export click, and flips the
' welder grid between two listings, with VerTodos_SoloAlta recording which one is shown.
Partial Public Class HomologacionSoldador
    Inherits System.Windows.Forms.Form


    Private Sub extraer_datos()
        AxAcroPDF2.setCurrentPage(1)
        AxAcroPDF2.setCurrentHighlight(1, 1000, 1000, 1000)
        ' Focus must move to the viewer first so the Ctrl+Shift+F keystroke reaches it.
        AxAcroPDF2.Select()
        SendKeys.Send("+^(F)")
    End Sub


    Private Sub Button18_Click(sender As Object, e As EventArgs) Handles Button18.Click
        copiar_a_excel()
    End Sub


    Private Sub Button39_Click(sender As Button, e As EventArgs) Handles Button39.Click
        Dim ConsultasHomologacionSoldador = New ConsultasHomologacionSoldador(id_asunto_, _auth_id, id_cliente_)

        ' The label names the listing now shown; any value other than 0 or 1 leaves the click
        ' without effect.
        If VerTodos_SoloAlta = 0 Then
            sender.Text = "Ver todos"
            VerTodos_SoloAlta = 1
            sender.BackColor = Color.PaleGreen
            DtgSoldadores_todos()

        ElseIf VerTodos_SoloAlta = 1 Then
            sender.Text = "Sólo Alta"
            VerTodos_SoloAlta = 0
            sender.BackColor = SystemColors.Control
            DtgSoldadores()
        End If
    End Sub

End Class
