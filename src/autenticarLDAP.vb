Imports System.DirectoryServices
Imports MySqlConnector

Public Class autenticarLDAP

    Public id_empleado_auth As Integer
    Public validado As Boolean = False

    Private cnx As New conexion
    Private lect As MySqlDataReader

    ''' <summary>
    ''' Returns True only when the bind succeeds and the employee lookup completes, and leaves
    ''' validado and id_empleado_auth set for the caller to read.
    ''' </summary>
    Public Function autenticarUsuarioLDAP(path As String, dominio As String, email As String, contrasena As String) As Boolean
        Dim dominio_based As String = "dc=empresa,dc=example"
        Dim usuario As String = ""
        Dim correo_domain As String = ""
        If email.Contains("@") Then
            Dim correo_split() As String = Split(email, "@")
            Dim correo_based() As String = Split(correo_split(1), ".")
            If correo_based.Length < 2 Then Return False
            dominio_based = "dc=" + EscaparValorDN(correo_based(0)) + ",dc=" + EscaparValorDN(correo_based(1))
            usuario = correo_split(0)
            correo_domain = correo_based(0) + "." + correo_based(1)
        Else
            usuario = email
            correo_domain = "empresa.example"
        End If

        ' For the example above: "uid=ana,ou=people,dc=corp,dc=example".
        Dim path_user As String = "uid=" + EscaparValorDN(usuario) + ",ou=people," + dominio_based

        ' An empty password would make the simple bind an anonymous one, which a server may accept.
        If contrasena = "" Then Return False
        Dim dominio_ As New DirectoryEntry("LDAP://" + dominio, path_user, contrasena, AuthenticationTypes.None)
        Dim obj As Object

        Try
            ' Reading Name forces the bind, so a rejected password throws here and the method
            ' returns False.
            obj = dominio_.Name

            ' Set before the query runs, so it stays True even if the lookup then throws.
            validado = True
            lect = cnx.consulta("SELECT cod_empleado FROM empleados WHERE email = '" + (usuario + "@" + correo_domain).Replace("\", "\\").Replace("'", "''") + "'")
            While lect.Read
                ' With several matching rows the last one wins; with none, the field keeps
                ' whatever it held before.
                id_empleado_auth = Long.Parse(lect.Item("cod_empleado"))
            End While
            lect.Close()
            cnx.cerrarConexion()
        Catch ex As Exception
            Return False
        Finally
            dominio_.Dispose()
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Backslash-escapes the characters that are special in a DN value, plus a leading "#" and a
    ''' leading or trailing space, and writes NUL as \00, e.g. "a,b" becomes "a\,b".
    ''' </summary>
    Private Shared Function EscaparValorDN(valor As String) As String
        Dim sb As New System.Text.StringBuilder()
        For i As Integer = 0 To valor.Length - 1
            Dim c As Char = valor(i)
            If c = "\"c OrElse c = ","c OrElse c = "+"c OrElse c = """"c OrElse c = "<"c OrElse c = ">"c OrElse c = ";"c OrElse c = "="c OrElse (c = "#"c AndAlso i = 0) OrElse (c = " "c AndAlso (i = 0 OrElse i = valor.Length - 1)) Then
                sb.Append("\"c).Append(c)
            ElseIf c = ChrW(0) Then
                sb.Append("\00")
            Else
                sb.Append(c)
            End If
        Next
        Return sb.ToString()
    End Function
End Class
