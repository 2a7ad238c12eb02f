Partial Public Class NorlalorWeldingBook
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once per form instance, before the form is first shown.
    ''' </summary>
    Private Sub GestionIsometrico_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Set here rather than after showing, so the form appears maximized from the start.
        Me.WindowState = FormWindowState.Maximized
        Me.Txt_Remesa_laboratorio = "requerido " + asunto_
        ' These three buttons are wired at run time, so they do nothing until Load runs. Adding a
        ' Handles clause to the same methods would make each click run them twice.
        AddHandler Me.btndoc_1.Click, AddressOf Button_SubirDocumentacion
        AddHandler Me.btnvisor_1.Click, AddressOf visor_de_documentos
        AddHandler Me.btndown_1.Click, AddressOf Button_DescargarDocumentacion
    End Sub

    ''' <summary>
    ''' Runs once per form instance, when the form is first shown.
    ''' </summary>
    Private Sub GestionIsometrico_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' PerformClick raises Click only when Button1 is enabled and visible. It runs after the
        ' assignment and wiring in Load, so Button1's handler already sees them.
        Button1.PerformClick()
        ' Set after PerformClick, so it overwrites any text Button1's handler gives Button2.
        Button2.Text = asunto_
    End Sub

End Class
