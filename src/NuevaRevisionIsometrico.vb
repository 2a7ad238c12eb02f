''' <summary>
''' Adds the next revision (gstpr_iso_revision) of the welding-book isometric chosen in the shell:
''' its number is the highest one so far plus one, or 0 for the first.
''' </summary>
Public Class NuevaRevisionIsometrico
    ''' <summary>
    ''' The caller must set this before the form loads, because Load uses it to work out the next
    ''' revision number.
    ''' </summary>
    Public id_isometrico As Integer
    Public cod_isometrico As String
    Public _auth_id As String
    Public asunto_ As String
    Public id_asunto_ As Integer
    Public id_acceso As Integer
    Public _permisos As ArrayList
    ''' <summary>
    ''' Worked out once in Load and reused by Button1_Click, so the saved number is the one shown in
    ''' Label2, not re-read when saving.
    ''' </summary>
    Private revision As Integer

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub NuevaRevisionIsometrico_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim c As New Conexion
        If Not c.isOpen Then c.abrirConexion()
        ' With no rows MAX gives NULL, and NULL + 1 stays NULL, so IFNULL returns 0. Revisions 0,
        ' 1, 2 give 3.
        Dim cmd As New MySqlConnector.MySqlCommand("SELECT IFNULL(MAX(revision) + 1, 0) FROM gstpr_iso_revision WHERE id_isometrico = @id", c.conexion)
        cmd.Parameters.AddWithValue("@id", id_isometrico)
        revision = cmd.ExecuteScalar()
        c.cerrarConexion()
        TextBox1.Text = ""
        Label1.Text = "Isométrico: " & cod_isometrico & " (" & asunto_ & ")"
        Label2.Text = "Nueva revisión: " & revision
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim c As New Conexion
        If Not c.isOpen Then c.abrirConexion()
        ' Now() runs on the database server, so fecha_revision takes the server's clock.
        Dim cmd As New MySqlConnector.MySqlCommand("INSERT INTO gstpr_iso_revision (id_isometrico, revision, fecha_revision, observaciones) VALUES (@id, @revision, Now(), @observaciones)", c.conexion)
        cmd.Parameters.AddWithValue("@id", id_isometrico)
        cmd.Parameters.AddWithValue("@revision", revision)
        cmd.Parameters.AddWithValue("@observaciones", TextBox1.Text)
        cmd.ExecuteNonQuery()
        c.cerrarConexion()
        MsgBox("Revisión " & revision & " del isométrico " & cod_isometrico & " creada")
        ' On a form opened with ShowDialog, this closes it and returns OK to the caller.
        DialogResult = DialogResult.OK
    End Sub
End Class
