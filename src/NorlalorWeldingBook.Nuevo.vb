' Saves one new record from this form when Button15 is clicked, and the kind of record depends on
' btn_seleccionado, with values 1 to 5. Each case calls a different InsertNorlalorWeldingBook
' method with the form's current field values, always passing 1 as the first argument and -1, "#"
' as the last two. Cases 1, 2 and 5 then redraw a summary table so the new row appears. The text
' returned by the insert is shown to the user.
Imports MySql.Data.MySqlClient.MySqlParameter
Imports MySql.Data.MySqlClient
Imports System.Security.Cryptography
Imports System.Net.Mail
Imports DataGridViewAutoFilter
Imports System.Drawing.Printing

Partial Public Class NorlalorWeldingBook
    Inherits System.Windows.Forms.Form


    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Button15.Click
        Dim mensaje As String
        ' Both helpers are built from the same four context fields, but cns is used only by case
        ' 2, to look up the latest revision.
        Dim cnx As New InsertNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)
        Dim cns As New ConsultasNorlalorWeldingBook(id_asunto_, _auth_id, id_cliente_, id_ObraGenerica)

        Select Case btn_seleccionado

            Case 1
                ' IIf evaluates both branches, so SelectedValue is read even when the combo is
                ' empty. An empty combo text sends -1, and an empty TextBox8 revision 0.
                mensaje = cnx.isometrico(1, -1, TextBox5.Text, IIf(TextBox8.Text = "", 0, TextBox8.Text), TextBox7.Text,
                              IIf(ComboBox2.Text = "", -1, ComboBox2.SelectedValue),
                              IIf(ComboBox3.Text = "", -1, ComboBox3.SelectedValue),
                              IIf(ComboBox4.Text = "", -1, ComboBox4.SelectedValue),
                              IIf(ComboBox5.Text = "", -1, ComboBox5.SelectedValue),
                              IIf(ComboBox6.Text = "", -1, ComboBox6.SelectedValue),
                              IIf(ComboBox7.Text = "", -1, ComboBox7.SelectedValue),
                              IIf(ComboBox8.Text = "", -1, ComboBox8.SelectedValue),
                              IIf(ComboBox12.Text = "", -1, ComboBox12.SelectedValue),
                              IIf(ComboBox10.Text = "", -1, ComboBox10.SelectedValue),
                              IIf(ComboBox11.Text = "", -1, ComboBox11.SelectedValue),
                              TextBox9.Text, TextBox12.Text,
                              -1, "#")
                ' Cases 1 and 5 end with the same two calls: quitar_objetos_de_uniones, then a
                ' redraw of the summary grid in TableLayoutPanel7.
                quitar_objetos_de_uniones(0, 0, 0, 0, 1, 0, 0)
                dtg_resumen_iso_por_asunto(TableLayoutPanel7, 0, 0, 1, 1)



            Case 2
                ' The revision text is split on underscores and only the first piece is used. It
                ' is converted to Integer implicitly, so "3_..." gives 3, and a non-numeric first
                ' piece throws here before any insert runs.
                Dim resultadoC As String() = cns.GetUltimaRevision(TextBox4.Text).Split("_"c)
                Dim revision1 As Integer = resultadoC(0)
                mensaje = cnx.union(1, IIf(TextBox6.Text = "", -1, TextBox6.Text), TextBox5.Text, TextBox4.Text, IIf(ComboBox2.Text = "", -1, ComboBox2.SelectedValue),
                                   TextBox7.Text, IIf(ComboBox4.Text = "", -1, ComboBox4.SelectedValue),
                              IIf(ComboBox3.Text = "", -1, ComboBox3.SelectedValue),
                              IIf(ComboBox7.Text = "", -1, ComboBox7.SelectedValue),
                              IIf(ComboBox8.Text = "", -1, ComboBox8.SelectedValue),
                              IIf(ComboBox12.Text = "", -1, ComboBox12.SelectedValue),
                              IIf(ComboBox5.Text = "", -1, ComboBox5.SelectedValue),
                              IIf(ComboBox6.Text = "", -1, ComboBox6.SelectedValue),
                              IIf(ComboBox10.Text = "", -1, ComboBox10.SelectedValue),
                              IIf(ComboBox11.Text = "", -1, ComboBox11.SelectedValue),
                              TextBox9.Text, IIf(TextBox8.Text = "", Decimal.Parse(0).ToString().Replace(",", "."), TextBox8.Text), revision1,
                              -1, "#", IIf(ComboBox9.Text = "", -1, ComboBox9.SelectedValue),
                              IIf(ComboBox1.Text = "", -1, ComboBox1.SelectedValue))
                ' The union view is rebuilt for the identifier in TextBox4, the same one the
                ' revision was read for.
                dtg_resumen_iso_por_uniones_vista_completa(TextBox4.Text, -1, TableLayoutPanel9, 0, 0, 2, 1)

            Case 3
                ' Val decides the id here: Val("12") gives 12, so the text is sent, while Val("")
                ' and Val("abc") give 0, so -1 is sent. The date goes as text in the yyyy-MM-dd
                ' form.
                mensaje = cnx.spool(1, IIf(Val(TextBox6.Text) > 0, TextBox6.Text, -1), TextBox5.Text, TextBox7.Text,
                              TextBox4.Text, IIf(ComboBox5.Text = "", -1, ComboBox5.SelectedValue), DateTimePicker3.Value.ToString("yyyy-MM-dd"),
                              -1, "#")

            Case 4
                mensaje = cnx.linea(1, IIf(Val(TextBox6.Text) > 0, TextBox6.Text, -1), TextBox5.Text, TextBox7.Text,
                              -1, "#")

            Case 5
                ' An empty TextBox9 sends "#". resultado_prueba_circuito is a form field that is
                ' passed through unchanged.
                mensaje = cnx.circuito(1, IIf(Val(TextBox6.Text) > 0, TextBox6.Text, -1), TextBox5.Text, IIf(ComboBox3.Text = "", -1, ComboBox3.SelectedValue), IIf(ComboBox7.Text = "", -1, ComboBox7.SelectedValue), TextBox7.Text,
                               IIf(TextBox9.Text = "", "#", TextBox9.Text), IIf(ComboBox2.Text = "", -1, ComboBox2.SelectedValue), DateTimePicker3.Value.ToString("yyyy-MM-dd"), resultado_prueba_circuito,
                              -1, "#")
                quitar_objetos_de_uniones(0, 0, 0, 0, 1, 0, 0)
                dtg_resumen_iso_por_asunto(TableLayoutPanel7, 0, 0, 1, 1)
        End Select




        ' When btn_seleccionado is outside 1 to 5, no case runs and mensaje is still Nothing, so
        ' an empty box is shown.
        MsgBox(mensaje)

    End Sub


End Class
