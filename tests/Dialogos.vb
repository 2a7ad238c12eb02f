''' <summary>
''' Answers the modal dialogs that a click opens (MsgBox, InputBox, a form's ShowDialog) as a user
''' would, so that the tests drive the windows without changing their code.
''' </summary>
Friend Module Dialogos

    ' Runs clic. Each modal form that opens meanwhile goes to contestar, which fills and closes it
    ' (by default it is closed as it is). Returns the texts of the message boxes, in order.
    Friend Function Contestando(clic As Action, Optional contestar As Action(Of Form) = Nothing) As List(Of String)
        Dim mensajes As New List(Of String)
        Dim vistos As New Dictionary(Of Form, Date)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each abierto In Application.OpenForms.Cast(Of Form)().ToList()
                                   If Not abierto.Modal Then Continue For
                                   ' Mono makes the thumbnails of the pictures a file dialog shows on a thread that holds a lock while it
                                   ' waits for this one (Control.Invoke), and the dialog's Close waits for that lock: the dialog is answered
                                   ' only while that thread is not waiting, and the lock is held meanwhile.
                                   Dim miniaturas = Miniaturas_de(abierto)
                                   If miniaturas IsNot Nothing AndAlso Not Threading.Monitor.TryEnter(miniaturas) Then Continue For
                                   Try
                                       ' Only a dialog already on the screen: Mono lets a Close go by while the dialog is being shown.
                                       If Not vistos.ContainsKey(abierto) AndAlso abierto.Visible AndAlso abierto.IsHandleCreated Then
                                           vistos(abierto) = Now
                                           ' A default instance may be shown again by the same click.
                                           AddHandler abierto.FormClosed, Sub() vistos.Remove(abierto)
                                           Dim texto = abierto.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                           If texto IsNot Nothing Then mensajes.Add(texto.GetValue(abierto))
                                           If contestar Is Nothing Then abierto.Close() Else contestar(abierto)
                                       ElseIf vistos.ContainsKey(abierto) AndAlso abierto.GetType().Assembly IsNot GetType(Formulario_Acceso).Assembly AndAlso Now > vistos(abierto).AddSeconds(5) Then
                                           ' A message box, input box or file dialog still in its modal loop after its answer (seen hidden under
                                           ' Mono) is cancelled again, so no test waits on it.
                                           vistos(abierto) = Now
                                           abierto.DialogResult = DialogResult.Cancel
                                           abierto.Close()
                                       End If
                                   Finally
                                       If miniaturas IsNot Nothing Then Threading.Monitor.Exit(miniaturas)
                                   End Try
                               Next
                           End Sub
        t.Start()
        Try
            clic()
        Finally
            t.Stop()
        End Try
        Return mensajes
    End Function

    ' The lock of the thread on which Mono makes the thumbnails of a file dialog's pictures, if one was started.
    Private Function Miniaturas_de(dialogo As Form) As Object
        Dim oculto = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Dim vista = VentanasTests.Todos(dialogo).FirstOrDefault(Function(c) c.GetType().Name = "MWFFileView")
        Dim creador = vista?.GetType().GetField("thumbCreator", oculto).GetValue(vista)
        Return creador?.GetType().GetField("lockobject", oculto).GetValue(creador)
    End Function

    ' The answer of a message box or dialog: Yes, No, OK, Cancel...
    Friend Sub Responder(dialogo As Form, respuesta As DialogResult)
        dialogo.DialogResult = respuesta
    End Sub
End Module
