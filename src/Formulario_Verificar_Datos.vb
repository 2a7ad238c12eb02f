''' <summary>
''' Form class that declares no members or event handlers in this body.
''' </summary>
Public Class Formulario_Verificar_Datos

End Class
