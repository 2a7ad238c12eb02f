''' <summary>
''' Bolt-tightening torque (test 11) of the subject's flanged joints. NorlalorWeldingBook embeds
''' it in its SplitContainer30.Panel2 and sets the public fields before Show. It gets no
''' isometric or joint, so it lists every flanged joint (joint type 15, the only type the quality
''' grid accepts torque for) of the subject with the state of its torque test.
''' </summary>
Public Class ParDeApriete
    Public _auth_id As String
    Public id_asunto_ As Integer
    Public _permisos As ArrayList
    Public id_cliente_ As Integer

    Private Sub ParDeApriete_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim conn As New Conexion
        If conn.isOpen = False Then
            conn.abrirConexion()
        End If
        Dim sql As String = "SELECT i.cod_isometrico AS `Isométrico`, CONCAT(u.cod_union, IF(cr.cod_repeticion IS NULL, '', cr.cod_repeticion)) AS `Unión`,
d.diametro_pulgadas AS `Diámetro`, r.rating AS `Rating`, m.material AS `Material`,
IF(s.requerida = '1' AND (s.realizado IS NULL OR s.realizado = 0), 'Requerido', IF(s.requerida = '1' AND s.realizado = '1', 'Realizado', 'No Req')) AS `Par de apriete`,
s.remesa AS `Remesa`
FROM gstpr_iso_union AS u
INNER JOIN gstpr_iso_isometricos AS i ON i.id_isometrico = u.id_isometrico AND i.fecha_eliminar IS NULL
LEFT JOIN gstpr_iso_diametros AS d ON d.id_diametro = u.id_diametro
LEFT JOIN gstpr_iso_rating AS r ON r.id_rating = u.id_rating
LEFT JOIN gstpr_iso_material AS m ON m.id_material = u.id_material
LEFT JOIN gstpr_iso_codigo_repeticion AS cr ON cr.id_cod_repeticion = u.id_cod_repeticion
LEFT JOIN (SELECT MAX(dr.id_ensayo_union) AS id_ensayo_union, dr.id_union, dr.requerida, dr.realizado, rm.remesa
FROM gstpr_calidad_datos_remesa AS dr
LEFT JOIN gstpr_calidad_remesas AS rm ON rm.id_remesa = dr.remesa
WHERE dr.fecha_eliminacion IS NULL AND dr.id_tipo_ensayo = 11 GROUP BY dr.id_union) AS s ON s.id_union = u.id_union
WHERE i.id_asunto = @asunto AND u.id_tipo_union = 15 AND u.fecha_eliminar IS NULL
ORDER BY i.cod_isometrico, u.cod_union"
        Dim db As New MySqlConnector.MySqlDataAdapter(sql, conn.conexion)
        db.SelectCommand.Parameters.AddWithValue("@asunto", id_asunto_)
        Dim uniones As New DataTable
        db.Fill(uniones)
        conn.cerrarConexion()
        DataGridView1.DataSource = uniones
    End Sub
End Class
