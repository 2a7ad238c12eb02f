Imports MySqlConnector

''' <summary>
''' One MySQL connection per instance, with the connection string of My.Settings.CadenaConexion.
''' The connection opens itself on first use, so callers that skip abrirConexion still work.
''' </summary>
Public Class Conexion
    Public conectionString As String = My.Settings.CadenaConexion
    Public mytrans As MySqlTransaction
    Private _conexion As New MySqlConnection(conectionString)

    Public ReadOnly Property conexion As MySqlConnection
        Get
            abrirConexion()
            Return _conexion
        End Get
    End Property

    Public Function isOpen() As Boolean
        Return _conexion.State = ConnectionState.Open
    End Function

    Public Sub abrirConexion()
        If Not isOpen() Then _conexion.Open()
    End Sub

    Public Sub cerrarConexion()
        _conexion.Close()
    End Sub

    Public Function consulta(sql As String) As MySqlDataReader
        Return New MySqlCommand(sql, conexion).ExecuteReader()
    End Function

    ' Returns the first value the statement selects, if any (e.g. "INSERT ...; SELECT LAST_INSERT_ID()").
    Public Function manipuladorDatos(sql As String) As Long
        Return Convert.ToInt64(New MySqlCommand(sql, conexion).ExecuteScalar())
    End Function

    ' The same, with the values of the statement's @names given in pairs: "@name", value, "@name", value, ...
    Public Function manipuladorDatos(sql As String, ParamArray parametros() As Object) As Long
        Return Convert.ToInt64(comando(sql, parametros).ExecuteScalar())
    End Function

    Public Function consulta(sql As String, ParamArray parametros() As Object) As MySqlDataReader
        Return comando(sql, parametros).ExecuteReader()
    End Function

    Private Function comando(sql As String, parametros() As Object) As MySqlCommand
        Dim cmd As New MySqlCommand(sql, conexion)
        For i = 0 To parametros.Length - 2 Step 2
            cmd.Parameters.AddWithValue(parametros(i), parametros(i + 1))
        Next
        Return cmd
    End Function

    ' The id of the last INSERT (or UPDATE ... AND last_insert_id(id)) run on this connection.
    Public Function ultimo_id(tabla As String) As Long
        Return Convert.ToInt64(New MySqlCommand("SELECT LAST_INSERT_ID()", conexion).ExecuteScalar())
    End Function

    Public Function id_update(tabla As String, campo As String, valor As Object) As Long
        Return ultimo_id(tabla)
    End Function
End Class
