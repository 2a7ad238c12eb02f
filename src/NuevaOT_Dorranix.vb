''' <summary>
''' Declares the public class NuevaOT_Dorranix with an empty body.
''' </summary>
Public Class NuevaOT_Dorranix

End Class
