''' <summary>
''' Fills the isometric panel page of Isometrico: DataGridView18 lists the drawings of the asunto,
''' DataGridView19 the revisions of one drawing and DataGridView21 the joints of one revision. The
''' grids are those of the Isometrico default instance, the one the start form shows.
''' </summary>
Public Class Panel_Nuevo_Isometrico

    Public _auth_id As String
    Public asunto As Integer
    Public id_cliente As Integer

    Sub New(asunto As String, _auth_id As String, id_cliente As String)
        Me.asunto = asunto
        Me._auth_id = _auth_id
        Me.id_cliente = id_cliente
    End Sub

    ''' <summary>
    ''' One row per drawing of the asunto; column 0 is id_isometrico, read back by a double-click.
    ''' </summary>
    Public Sub rellenar_isometricos()
        Dim consulta As New Consultas_G_Isometricos(asunto, _auth_id, id_cliente)
        Dim bindingsource As New BindingSource()
        bindingsource.DataSource = consulta.GetDesgloseIsometricos(asunto)
        Isometrico.DataGridView18.DataSource = bindingsource
        Isometrico.DataGridView18.AllowUserToAddRows = False
        Isometrico.DataGridView18.ReadOnly = True
        Isometrico.DataGridView18.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        Isometrico.DataGridView19.DataSource = Nothing
        Isometrico.DataGridView21.DataSource = Nothing
    End Sub

    ''' <summary>
    ''' One row per revision of the drawing; columns 0 and 1 are id_isometrico and id_revision.
    ''' </summary>
    Public Sub rellenar_isometricosRev(id_isometrico As Integer)
        Dim consulta As New Consultas_G_Isometricos(asunto, _auth_id, id_cliente)
        Dim bindingsource As New BindingSource()
        bindingsource.DataSource = consulta.GetDesgloseIsometricosRev(id_isometrico)
        Isometrico.DataGridView19.DataSource = bindingsource
        Isometrico.DataGridView19.AllowUserToAddRows = False
        Isometrico.DataGridView19.ReadOnly = True
        Isometrico.DataGridView19.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        Isometrico.DataGridView21.DataSource = Nothing
        ' Esc hides the grid, so it is shown again with its new rows.
        Isometrico.DataGridView19.Visible = True
    End Sub

    ''' <summary>
    ''' One row per joint of the drawing at that revision.
    ''' </summary>
    Public Sub rellenar_isometricosRevFiltros(id_isometrico As Integer, id_revision As Integer)
        Dim consulta As New Consultas_G_Isometricos(asunto, _auth_id, id_cliente)
        Dim bindingsource As New BindingSource()
        bindingsource.DataSource = consulta.GetDesgloseIsometricosRevFiltros(id_isometrico, id_revision)
        Isometrico.DataGridView21.DataSource = bindingsource
        Isometrico.DataGridView21.AllowUserToAddRows = False
        Isometrico.DataGridView21.ReadOnly = True
        Isometrico.DataGridView21.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        Isometrico.DataGridView21.Visible = True
    End Sub

End Class
