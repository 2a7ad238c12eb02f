Imports System.IO

Partial Public Class Isometrico
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Rebuilds every control in Panel28 on each call. A row whose id_elemento_soporte differs from
    ''' the previous row's starts a new block with the picture and the fixed rows. A row with the
    ''' same id only adds one more variable row below the last one. After drawing, it runs a second
    ''' pass over the weight boxes.
    ''' </summary>
    Private Sub pintar_elemento_en_formulario_()
        Panel28.Controls.Clear()

        ' py is the top of the current block and px the left margin. Each text row sits 23 px
        ' below the one before it.
        Dim py As Integer = 10
        Dim px As Integer = 15
        Dim font_size As Double = 9.75
        Dim py_pieza As Integer
        Dim my_consulta As New Consultas_soportes(_asunto, _auth_id, id_cliente)
        Dim cont_id As Integer = 0

        ' Rows of one element must come one after another, because each row is compared only with
        ' the element id of the row just before it. If an element's rows are split up, it gets a
        ' second header block.
        For Each row In todosdatosfabricacion.Rows
            Dim id_soporte As Integer = row("id_soporte")
            Dim id_tipo As Integer = row("id_tipo")
            Dim id_elemento As String = row("id_elemento_soporte")

            Dim path_imagen As String = my_consulta.Get_imagen_elemento(id_tipo)

            ' cont_id starts at 0, so a first row whose element id is 0 takes the Else branch, and
            ' its variable row is placed at py_pieza, which is still 0.
            If row("id_elemento_soporte") <> cont_id Then

                ' The key is "id_elemento_tipo", which the weight pass splits back on "_". The
                ' Contains check stops an element from being weighed twice in one pass.
                If Not elemento_a_pesar.Contains(id_elemento & "_" & id_tipo) Then Me.elemento_a_pesar.Add(id_elemento & "_" & id_tipo)

                ' Adds a 23 px gap before every block except the first.
                If Panel28.Controls.Count > 0 Then py += 23

                Dim PictureBox As New PictureBox()
                ' PictureBox_DoubleClick reads the type id from segment 2 of this name.
                PictureBox.Name = id_elemento & "_PB_" & row("id_tipo") & "_imagen"
                PictureBox.Height = 120
                PictureBox.Width = 140
                PictureBox.Location = New System.Drawing.Point(px, py)
                PictureBox.Visible = True
                PictureBox.SizeMode = PictureBoxSizeMode.StretchImage
                PictureBox.Image = Image.FromFile(path_imagen)
                AddHandler PictureBox.DoubleClick, AddressOf PictureBox_DoubleClick
                Panel28.Controls.Add(PictureBox)

                Dim Label_ As New Label()
                Label_.Name = id_elemento & "_LB_" & row("id_tipo") & "_etiqueta"
                Label_.Height = 24
                Label_.Width = 90
                Label_.Location = New System.Drawing.Point(px + 150, py)
                Label_.Visible = True
                Label_.Text = row("tipo_elemento")
                Panel28.Controls.Add(Label_)

                Dim TextBox_ As New TextBox()
                TextBox_.Name = id_elemento & "_TB_" & row("id_prontuario") & "_elemento"
                TextBox_.Height = 24
                TextBox_.Width = 60
                TextBox_.Location = New System.Drawing.Point(px + 240, py)
                TextBox_.Visible = True
                TextBox_.Enabled = False
                TextBox_.Text = row("definicion")
                TextBox_.Font = New System.Drawing.Font(False, font_size, FontStyle.Regular, GraphicsUnit.Pixel)
                Panel28.Controls.Add(TextBox_)

                ' For example, when the first block starts at py = 10, the units row is at 33, the
                ' weight row at 56 and the first variable at 79. py then becomes 102, so the next
                ' element starts at 125.
                py_pieza = py + 23

                Dim Label_py_0_unidades As New Label()
                Label_py_0_unidades.Name = id_elemento & "_LB_0_unidades"
                Label_py_0_unidades.Height = 24
                Label_py_0_unidades.Width = 50
                Label_py_0_unidades.Location = New System.Drawing.Point(px + 150, py_pieza)
                Label_py_0_unidades.Visible = True
                Label_py_0_unidades.Text = "unidades"
                Label_py_0_unidades.TextAlign = ContentAlignment.TopRight
                Label_py_0_unidades.Font = New System.Drawing.Font(False, font_size, FontStyle.Regular, GraphicsUnit.Pixel)
                ' TextBox_enabled turns this "_LB_" name into "_TB_" to find the text box to
                ' unlock, so each label and its box must share the rest of the name.
                AddHandler Label_py_0_unidades.DoubleClick, AddressOf TextBox_enabled
                Panel28.Controls.Add(Label_py_0_unidades)

                Dim TextBox_py_0_unidades As New TextBox()
                TextBox_py_0_unidades.Name = id_elemento & "_TB_0_unidades"
                TextBox_py_0_unidades.Height = 24
                TextBox_py_0_unidades.Width = 60
                TextBox_py_0_unidades.Location = New System.Drawing.Point(px + 240, py_pieza)
                TextBox_py_0_unidades.Visible = True
                TextBox_py_0_unidades.Text = Format(row("unidades"), "N2")
                TextBox_py_0_unidades.Font = New System.Drawing.Font(False, font_size, FontStyle.Regular, GraphicsUnit.Pixel)
                TextBox_py_0_unidades.Enabled = False
                Panel28.Controls.Add(TextBox_py_0_unidades)

                py_pieza = py_pieza + 23

                Dim Label_py_0_peso_pz As New Label()
                Label_py_0_peso_pz.Name = id_elemento & "_LB_0_peso_"
                Label_py_0_peso_pz.Height = 24
                Label_py_0_peso_pz.Width = 50
                Label_py_0_peso_pz.Location = New System.Drawing.Point(px + 150, py_pieza)
                Label_py_0_peso_pz.Visible = True
                Label_py_0_peso_pz.TextAlign = ContentAlignment.TopRight
                Label_py_0_peso_pz.Font = New System.Drawing.Font(False, font_size, FontStyle.Regular, GraphicsUnit.Pixel)
                AddHandler Label_py_0_peso_pz.DoubleClick, AddressOf TextBox_enabled
                Label_py_0_peso_pz.Text = "Peso"
                Panel28.Controls.Add(Label_py_0_peso_pz)

                Dim TextBox_py_0_peso_pz As New TextBox()
                ' Segment 3 of this name is "peso", which is how the weight pass finds the box.
                ' Any name whose segment 3 is "peso", such as a variable called "peso", would
                ' match as well.
                TextBox_py_0_peso_pz.Name = id_elemento & "_TB_0_peso_" & row("peso")
                TextBox_py_0_peso_pz.Height = 24
                TextBox_py_0_peso_pz.Width = 60
                TextBox_py_0_peso_pz.Location = New System.Drawing.Point(px + 240, py_pieza)
                TextBox_py_0_peso_pz.Visible = True
                TextBox_py_0_peso_pz.Font = New System.Drawing.Font(False, font_size, FontStyle.Regular, GraphicsUnit.Pixel)
                TextBox_py_0_peso_pz.Enabled = False
                TextBox_py_0_peso_pz.Text = Format(row("peso_pz"), "N2")
                Panel28.Controls.Add(TextBox_py_0_peso_pz)

                py_pieza = py_pieza + 23

                Dim Label_py_1_variable As New Label()
                Label_py_1_variable.Name = id_elemento & "_LB_" & row("id_variable") & "_" & row("nombre_variable")
                Label_py_1_variable.Height = 24
                Label_py_1_variable.Width = 50
                Label_py_1_variable.Location = New System.Drawing.Point(px + 150, py_pieza)
                Label_py_1_variable.Visible = True
                Label_py_1_variable.Text = row("nombre_variable")
                Label_py_1_variable.TextAlign = ContentAlignment.TopRight
                AddHandler Label_py_1_variable.DoubleClick, AddressOf TextBox_enabled
                Label_py_1_variable.Font = New System.Drawing.Font(False, font_size, FontStyle.Regular, GraphicsUnit.Pixel)
                Panel28.Controls.Add(Label_py_1_variable)

                Dim TextBox_py_1_variable As New TextBox()
                TextBox_py_1_variable.Name = id_elemento & "_TB_" & row("id_variable") & "_" & row("nombre_variable")
                TextBox_py_1_variable.Height = 24
                TextBox_py_1_variable.Width = 60
                TextBox_py_1_variable.Location = New System.Drawing.Point(px + 240, py_pieza)
                TextBox_py_1_variable.Visible = True
                TextBox_py_1_variable.Enabled = False

                ' "180" is only a default. The column loop below replaces it when the table has a
                ' column named "alfa".
                If row("nombre_variable") = "alfa" Then
                    TextBox_py_1_variable.Text = "180"
                End If

                ' Finds the column whose name equals the variable name and shows that row's value,
                ' or an empty box when the value is DBNull.
                For Each valor_columna_tabla_valores As DataColumn In todosdatosfabricacion.Columns
                    If valor_columna_tabla_valores.ColumnName = row("nombre_variable") Then
                        Dim valor_col_t As Integer = valor_columna_tabla_valores.Ordinal
                        TextBox_py_1_variable.Text = IIf(IsDBNull(row(valor_col_t)), "", row(valor_col_t))
                    End If
                Next

                ' TextBox_Valor_Variable_Change runs when the box loses focus, and the box can
                ' only take focus after a label double-click has enabled it.
                AddHandler TextBox_py_1_variable.LostFocus, AddressOf TextBox_Valor_Variable_Change
                TextBox_py_1_variable.Font = New System.Drawing.Font(False, font_size, FontStyle.Regular, GraphicsUnit.Pixel)
                Panel28.Controls.Add(TextBox_py_1_variable)

                py_pieza = py_pieza + 23
                ' Keeps py at the bottom of everything drawn so far, so the next block starts
                ' below the last variable row.
                If py < py_pieza Then
                    py = py_pieza
                End If
                cont_id = row("id_elemento_soporte")
            Else
                ' Adds another variable row for the same element at py_pieza, where the previous
                ' row of this element ended. The steps are the same as for the first variable row.
                Dim Label_py_1_variable As New Label()
                Label_py_1_variable.Name = id_elemento & "_LB_" & row("id_variable") & "_" & row("nombre_variable")
                Label_py_1_variable.Height = 24
                Label_py_1_variable.Width = 50
                Label_py_1_variable.Location = New System.Drawing.Point(px + 150, py_pieza)
                Label_py_1_variable.Visible = True
                Label_py_1_variable.Text = row("nombre_variable")
                Label_py_1_variable.TextAlign = ContentAlignment.TopRight
                AddHandler Label_py_1_variable.DoubleClick, AddressOf TextBox_enabled
                Label_py_1_variable.Font = New System.Drawing.Font(False, font_size, FontStyle.Regular, GraphicsUnit.Pixel)
                Panel28.Controls.Add(Label_py_1_variable)

                Dim TextBox_py_1_variable As New TextBox()
                TextBox_py_1_variable.Name = id_elemento & "_TB_" & row("id_variable") & "_" & row("nombre_variable")
                TextBox_py_1_variable.Height = 24
                TextBox_py_1_variable.Width = 60
                TextBox_py_1_variable.Location = New System.Drawing.Point(px + 240, py_pieza)
                TextBox_py_1_variable.Visible = True
                TextBox_py_1_variable.Enabled = False

                If row("nombre_variable") = "alfa" Then
                    TextBox_py_1_variable.Text = "180"
                End If

                For Each valor_columna_tabla_valores As DataColumn In todosdatosfabricacion.Columns
                    If valor_columna_tabla_valores.ColumnName = row("nombre_variable") Then
                        Dim valor_col_t As Integer = valor_columna_tabla_valores.Ordinal
                        TextBox_py_1_variable.Text = IIf(IsDBNull(row(valor_col_t)), "", row(valor_col_t))
                    End If
                Next
                AddHandler TextBox_py_1_variable.LostFocus, AddressOf TextBox_Valor_Variable_Change
                TextBox_py_1_variable.Font = New System.Drawing.Font(False, font_size, FontStyle.Regular, GraphicsUnit.Pixel)
                Panel28.Controls.Add(TextBox_py_1_variable)

                py_pieza = py_pieza + 23
                If py < py_pieza Then
                    py = py_pieza
                End If
                cont_id = row("id_elemento_soporte")
            End If

        Next

        ' Weight pass: for each element drawn in this call, any weight box whose text does not
        ' parse as a Decimal gets the value from GetCalculoPeso(id, tipo).
        For Each elemento As Object In elemento_a_pesar
            Dim id As Integer = elemento.ToString.Split("_")(0)
            Dim tipo As Integer = elemento.ToString.Split("_")(1)

            For Each control As Control In Panel28.Controls
                If TypeOf control Is TextBox Then
                    Dim TB_ As TextBox = control
                    ' Segment 0 is a string and id is an Integer, so the comparison relies on VB's
                    ' implicit conversion.
                    If (TB_.Name.Split("_")(0)) = id And TB_.Name.Split("_")(3) = "peso" Then
                        Dim contenido As String = TB_.Text
                        Dim resultado_numerico As Decimal
                        Dim resultado_booleano As Boolean = Decimal.TryParse(contenido, resultado_numerico)
                        ' CBool(False) = 0 is true, so this branch runs only when TryParse failed.
                        If CBool(resultado_booleano) = 0 Then
                            TB_.Text = GetCalculoPeso(id, tipo)
                        End If
                    End If
                End If
            Next
        Next
        ' Clearing the list means the next call collects only the elements it draws itself.
        elemento_a_pesar.Clear()
    End Sub

    Private Sub PictureBox4_DoubleClick(sender As Object, e As EventArgs) Handles PictureBox4.DoubleClick
        Dim my_consulta As New Consultas_soportes(_asunto, _auth_id, id_cliente)
        ' Asks for the image path of the support selected in ComboBox78 and opens the file.
        Dim path_imagen As String = my_consulta.Get_imagen_soporte(ComboBox78.SelectedValue)
        Dim proc As Process = New Process()
        With proc
            Dim myfile As String = path_imagen
            .StartInfo.FileName = myfile
            ' With shell execution on, the file opens in the program the system associates with
            ' its type, not as an executable.
            .StartInfo.UseShellExecute = True
            .StartInfo.RedirectStandardOutput = False
            .Start()
            ' Dispose frees only the Process object; the viewer that was started keeps running.
            .Dispose()
        End With
    End Sub

    Private Sub PictureBox4_MouseWheel(sender As Object, e As MouseEventArgs) Handles PictureBox4.MouseWheel
        ' Each wheel step scales both sides by Delta/1000, so the aspect ratio stays the same.
        ' With the usual Delta of 120, a 400 px width becomes 448, or 352 when scrolling down. The
        ' limits are checked before the step, so the width can go a little past 1000 or below 385.
        If e.Delta <> 0 Then
            If e.Delta > 0 Then
                If PictureBox4.Width > 1000 Then Exit Sub
            Else
                If PictureBox4.Width < 385 Then Exit Sub
            End If

            PictureBox4.Width += PictureBox4.Width * e.Delta / 1000
            PictureBox4.Height += PictureBox4.Height * e.Delta / 1000
        End If
    End Sub

    Private Sub PictureBox_DoubleClick(sender As PictureBox, e As EventArgs)
        Dim my_consulta As New Consultas_soportes(_asunto, _auth_id, id_cliente)
        ' The name is "id_PB_tipo_imagen", so segment 2 is the type id, and the element type's
        ' image is opened the same way as the support image.
        Dim id As Integer = sender.Name.Split("_")(2)
        Dim path_imagen As String = my_consulta.Get_imagen_elemento(id)
        Dim proc As Process = New Process()
        With proc
            Dim myfile As String = path_imagen
            .StartInfo.FileName = myfile
            .StartInfo.UseShellExecute = True
            .StartInfo.RedirectStandardOutput = False
            .Start()
            .Dispose()
        End With
    End Sub

    Private Sub TextBox_enabled(sender As Label, e As EventArgs)
        ' Turns a label name into the name of its paired text box and enables only the text box
        ' with exactly that name.
        Dim id As String = sender.Name.Replace("_LB_", "_TB_")
        For Each contenedor As Control In Panel28.Controls
            If TypeOf contenedor Is TextBox And contenedor.Name = id Then contenedor.Enabled = True
        Next
    End Sub

    Private Sub Button83_Click(sender As Object, e As EventArgs) Handles Button83.Click
        ' Creates the local folder if needed, because File.OpenWrite below does not create missing
        ' directories.
        If Directory.Exists("C:\temporal") = False Then
            Directory.CreateDirectory("C:\temporal")
        End If

        Dim remoteDirectory As String = "/var/www/html/portalSolvirel/uploads/darwing/"
        ' Connects on port 222 to the host stored in My.Settings.ServidorSFTP.
        Dim sftp As New Renci.SshNet.SftpClient(My.Settings.ServidorSFTP, 222, "sftpuser", "PLACEHOLDER_PASSWORD")
        sftp.Connect()
        ' The listing includes directory entries, which the loop skips, so only plain files are
        ' copied.
        Dim files = sftp.ListDirectory(remoteDirectory)
        Dim destiny As IO.FileStream
        For Each file In files
            ' Files already present locally are skipped, so they are never refreshed from the
            ' server. The path is written as Consultas_soportes reads the pictures back.
            If Not file.IsDirectory And Not System.IO.File.Exists("C:\temporal\" & file.Name) Then
                destiny = System.IO.File.OpenWrite("C:\temporal\" & file.Name)
                sftp.DownloadFile(file.FullName, destiny)
                destiny.Close()
            End If
        Next
    End Sub

End Class
