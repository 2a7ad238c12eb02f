Imports MySqlConnector

''' <summary>
''' Permission codes of an employee (gstpr_permisos_empleado.permiso), which the windows receive
''' as _permisos, e.g. accesos_datos_restringidos_produccion.
''' </summary>
Public Module PermisosdeEmpleados
    Public Function permisos_empleado(usuario As Integer) As ArrayList
        Dim permisos As New ArrayList
        Dim c As New Conexion
        If Not c.isOpen Then c.abrirConexion()
        Dim cmd As New MySqlCommand("SELECT permiso FROM gstpr_permisos_empleado WHERE usuario = @usuario", c.conexion)
        cmd.Parameters.AddWithValue("@usuario", usuario)
        Dim dr As MySqlDataReader = cmd.ExecuteReader()
        While dr.Read()
            permisos.Add(dr("permiso"))
        End While
        dr.Close()
        c.cerrarConexion()
        Return permisos
    End Function
End Module
