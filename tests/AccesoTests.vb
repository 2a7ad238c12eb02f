Imports MySqlConnector
Imports Xunit

''' <summary>
''' Log-in through the start form, as a user does it: the seed user tecnico (password norlalor) of
''' db/ldap.ldif and db/seed.sql, against the servers that servers.sh starts.
''' </summary>
Public Class AccesoTests

    ''' <summary>
    ''' Find searches nested containers too, matching by Name; indexing (0) throws when no control
    ''' has that name, so a renamed control fails the test at that point instead of yielding
    ''' Nothing.
    ''' </summary>
    Friend Shared Function Control(f As Form, nombre As String) As Control
        Return f.Controls.Find(nombre, True)(0)
    End Function

    ' Types user and password into a shown start form and clicks ENTRAR. Returns the text of the
    ' message box that opens, if one does.
    Friend Shared Function Entrar(f As Formulario_Acceso, usuario As String, contraseña As String) As String
        ' The form is shown before typing so that its Load handlers have run and the named
        ' controls exist with their handles when the texts are set.
        f.Show()
        Control(f, "TextBox1").Text = usuario
        Control(f, "TextBox2").Text = contraseña
        ' FirstOrDefault yields Nothing when the click opens no message box, which is what a
        ' successful log-in is asserted to produce.
        Return Contestando(Sub() CType(Control(f, "Button1"), Button).PerformClick()).FirstOrDefault()
    End Function

    ''' <summary>
    ''' Each call opens its own Conexion and closes it after the scalar, so a test can query or
    ''' change the database between clicks without sharing the form's connection; a statement with
    ''' no result returns Nothing.
    ''' </summary>
    Friend Shared Function Escalar(sql As String) As Object
        Dim c As New Conexion
        Dim valor = New MySqlCommand(sql, c.conexion).ExecuteScalar()
        c.cerrarConexion()
        Return valor
    End Function

    <Fact>
    Public Sub Contraseña_buena_registra_el_acceso_y_lista_los_asuntos_del_usuario()
        Dim f As New Formulario_Acceso
        Assert.Null(Entrar(f, "tecnico", "norlalor"))

        Assert.Equal("1", f._auth_id)
        Assert.Equal("tecnico", f.usuario)
        ' The access row of this log-in must still be open: entry time set and exit time null.
        Assert.Equal(1L, Convert.ToInt64(Escalar("SELECT usuario FROM gstpr_acceso WHERE fecha_entrada IS NOT NULL AND fecha_salida IS NULL AND id_acceso = " & f.id_acceso)))
        Assert.Equal(New ArrayList From {"accesos_datos_restringidos_produccion"}, f._permisos)
        Dim asuntos = CType(Control(f, "ComboBox1"), ComboBox)
        Assert.Equal(1, asuntos.Items.Count)
        Assert.Equal("OBRA-PRUEBA", asuntos.Text)
        Assert.True(Control(f, "GroupBox2").Enabled)
        f.Close()
    End Sub

    <Fact>
    Public Sub Contraseña_mala_no_abre_nada_y_lo_dice()
        ' Counted before the attempt, so the equality afterwards shows that a wrong password adds
        ' no access row.
        Dim accesos = Escalar("SELECT COUNT(*) FROM gstpr_acceso")
        Dim f As New Formulario_Acceso
        Assert.Equal("Usuario o contraseña incorrectos", Entrar(f, "tecnico", "mala"))

        Assert.Equal(accesos, Escalar("SELECT COUNT(*) FROM gstpr_acceso"))
        Assert.Equal(0, f.id_acceso)
        Assert.False(Control(f, "GroupBox2").Enabled)
        Assert.Equal(0, CType(Control(f, "ComboBox1"), ComboBox).Items.Count)
        f.Close()
    End Sub

    <Fact>
    Public Sub Recuerda_el_usuario_marcado_y_no_la_contraseña_sin_marcar()
        Dim f As New Formulario_Acceso
        f.Show()
        CType(Control(f, "CheckBox1"), CheckBox).Checked = True
        CType(Control(f, "CheckBox2"), CheckBox).Checked = False
        Entrar(f, "tecnico", "norlalor")
        f.Close()

        ' A fresh start form must show the user name the first one kept, while the password stays
        ' empty because CheckBox2 was cleared.
        Dim siguiente As New Formulario_Acceso
        siguiente.Show()
        Assert.Equal("tecnico", Control(siguiente, "TextBox1").Text)
        Assert.Equal("", Control(siguiente, "TextBox2").Text)
        siguiente.Close()
    End Sub
End Class
