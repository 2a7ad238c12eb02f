' Prepares the form on load. It fills its host, collapses the second panel of SplitContainer5 and
' shows estado on Button30. When estado is "FABRICADO" it disables Button13 and Button27 and
' colors Button30 red. Every TextBox directly inside the three table layouts is cleared and wired
' to TextBox_TextChanged before the two data-refresh routines run.
Partial Public Class CompararDatosUnion
    Inherits System.Windows.Forms.Form

    Private Sub CompararDatosUnion_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Dock = DockStyle.Fill
        SplitContainer5.Panel2Collapsed = True


        Button30.Text = estado
        If estado = "FABRICADO" Then
            Button13.Enabled = False
            Button27.Enabled = False
            Button30.BackColor = Color.Red
            Button30.ForeColor = Color.White
        Else
            Button13.Enabled = True
            Button27.Enabled = True
            Button30.BackColor = SystemColors.Control
            Button30.ForeColor = Color.Black
        End If


        For Each ctrl As Control In TableLayoutPanel1.Controls
            If TypeOf ctrl Is TextBox Then
                Dim textBox As TextBox = DirectCast(ctrl, TextBox)
                ' Clearing happens before AddHandler, so this reset does not fire
                ' TextBox_TextChanged.
                textBox.ResetText()
                AddHandler textBox.TextChanged, AddressOf TextBox_TextChanged
            End If
        Next

        For Each ctrl As Control In TableLayoutPanel2.Controls
            If TypeOf ctrl Is TextBox Then
                Dim textBox As TextBox = DirectCast(ctrl, TextBox)
                textBox.ResetText()
                AddHandler textBox.TextChanged, AddressOf TextBox_TextChanged
            End If
        Next

        For Each ctrl As Control In TableLayoutPanel3.Controls
            If TypeOf ctrl Is TextBox Then
                Dim textBox As TextBox = DirectCast(ctrl, TextBox)
                textBox.ResetText()
                AddHandler textBox.TextChanged, AddressOf TextBox_TextChanged
            End If
        Next

        ' This runs after every handler is attached, so any text these calls put into the boxes
        ' reaches TextBox_TextChanged.
        actualizar_union_bbdd_datos_seleccionados(todosDatosFabricacionPorUnion, todosDatosSeleccionadosPorUnion)

        actualizar_union_bbdd_definir_valor_variables()

    End Sub

End Class
