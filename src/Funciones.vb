Imports System.Data.OleDb
Imports System.IO
Imports MySqlConnector
Imports Renci.SshNet

Public Class Funciones
    Private img As Integer
    Private cnx As New conexion
    Private lect As MySqlDataReader
    Private rel_nombres As Hashtable

    Dim adjuntos As ArrayList

    ''' <summary>
    ''' Keeps the caller's own list and hashtable objects rather than copies, so later changes the
    ''' caller makes to them are seen here.
    ''' </summary>
    Public Sub New(adjuntos As ArrayList, rel_nombres As Hashtable, img As Integer)
        Me.adjuntos = adjuntos
        Me.rel_nombres = rel_nombres
        Me.img = img
    End Sub

    'FUNCIONES UTILES PARA SISTEMA
    Public Function Redondeo(Numero, Decimales)
        ' The untyped arguments go through CDbl and CInt, so non-numeric input throws a cast
        ' exception; halves round away from zero, e.g. 2.5 gives 3 rather than 2.
        Return Math.Round(CDbl(Numero), CInt(Decimales), MidpointRounding.AwayFromZero)
    End Function

    Private Sub crear_directorio()
        If Directory.Exists("C:\tmp_portes") = False Then
            Directory.CreateDirectory("C:\tmp_portes")
        End If
    End Sub

End Class
