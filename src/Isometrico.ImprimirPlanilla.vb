' Handles a grid double-click, a print preview of a fixed sheet, and saving dimension values
' entered in a panel. Double-clicking a grid row moves one combo's selection to the row's
' diameter, or to its support when the diameter cell is null. Button82 builds a PrintDocument and
' previews a landscape page that planilla draws from fixed texts, boxes and two image files.
' Button98 pairs each combo in Panel42 with TextBoxes whose names and X position match it, inserts
' one row per combo in a single transaction, and on commit clears the panel's non-button controls
' and hides it.
Imports MySql.Data.MySqlClient
Imports System
Imports Renci.SshNet
Imports Renci.SshNet.Common
Imports System.Data.Common
Imports System.Drawing.Printing

Partial Public Class Isometrico
    Inherits System.Windows.Forms.Form

    Private Sub DataGridView15_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView15.CellDoubleClick
        ' Header clicks report a RowIndex of -1, so they are ignored before any cell is read.
        If e.RowIndex < 0 Then Exit Sub
        Dim _id_soporte As Integer = Me.DataGridView15.Rows(e.RowIndex).Cells(11).Value
        ' A DBNull in column 12 becomes -1, which is the signal below for "no diameter on this
        ' row".
        Dim _id_val_diametro_ppal As Integer = IIf(IsDBNull(Me.DataGridView15.Rows(e.RowIndex).Cells(12).Value), -1, Me.DataGridView15.Rows(e.RowIndex).Cells(12).Value)
        Dim _id_val_variante_temp As Integer = Me.ComboBox92.SelectedValue


        ' A row with a diameter selects it in ComboBox94 and leaves ComboBox92 alone. Only rows
        ' without one move ComboBox92 to the support id from column 11.
        If _id_val_diametro_ppal <> -1 Then
            Me.ComboBox94.SelectedValue = _id_val_diametro_ppal
            Me.ComboBox94.Refresh()
        Else
            Me.ComboBox92.SelectedValue = _id_soporte
            Me.ComboBox92.Refresh()

        End If
    End Sub

    Private Sub Button82_Click(sender As Object, e As EventArgs) Handles Button82.Click
        Dim doc As New PrintDocument
        Dim ps As New Printing.PrinterSettings

        ' The dialog is given the document's own PrinterSettings object, so the printer chosen
        ' there is already on doc when the preview renders it.
        PrintDialog1.PrinterSettings = doc.PrinterSettings
        If PrintDialog1.ShowDialog = DialogResult.OK Then
            Dim pagesetup As New PageSettings
            With pagesetup

                .Margins.Left = 40
                .Margins.Right = 40
                .Margins.Top = 40
                .Margins.Bottom = 40
                .Landscape = False
            End With

            ' The page settings object is assigned first and then changed through
            ' doc.DefaultPageSettings, so the Landscape = True set below is the orientation that
            ' takes effect.
            doc.DefaultPageSettings = pagesetup
            ' Each click creates a new PrintDocument, so the handler is attached to this instance
            ' only. The preview raises PrintPage, which draws the page through planilla.
            AddHandler doc.PrintPage, New PrintPageEventHandler(AddressOf planilla)
            doc.DefaultPageSettings.Landscape = True 'papel horizontal
            ' The preview opens only when the print dialog is accepted.
            Me.PrintPreviewDialog1.Document = doc
            Me.PrintPreviewDialog1.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Draws one page. Coordinates are in the printer Graphics' default units of hundredths of an
    ''' inch. The header boxes sit at y 10 to 50, the labelled fields at y 60 to 90, a large image
    ''' fills the right side from x 585, and a small image on the left has four labelled values
    ''' beside it. Every value is a literal, so the output does not depend on the form's data.
    ''' </summary>
    Private Sub planilla(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim fuente As New Font("Arial", 14)
        Dim fuente2 As New Font("Arial", 10)
        Dim fuente3 As New Font("Arial", 9)
        Dim fuente4 As New Font("Arial", 9)
        Dim text As String

        Dim y As Integer

        'CAPTURAR LA IMAGEN
        Dim mImage As Image

        'pos. y tamaño de la imagen
        Dim mRectf As RectangleF

        'RECTABGULO DE IMAGEN
        Dim v1, v2, v3, v4, v5 As Integer

        'CABECERA ISOMETRICO
        text = "P03701-02 SOP1"
        ' Each box is drawn before its string, and the string is offset about 5 units right and 15
        ' down from the box corner so it sits inside.
        e.Graphics.DrawRectangle(Pens.Red, 10, 10, 250, 40)
        e.Graphics.DrawString(text, fuente, Brushes.Red, 15, 25)

        text = "Rev 1 de 1"
        e.Graphics.DrawRectangle(Pens.Red, 265, 10, 75, 40)
        e.Graphics.DrawString(text, fuente3, Brushes.Red, 270, 25)

        'CUADRO DE TEXTOS

        text = "Isométrico"

        'CASILLAS DEL CUADRO (PASO 20)-----até el punto
        'va sin linea recuadrada
        'SOPORTES

        e.Graphics.DrawString(text, fuente3, Brushes.Blue, 15, 65)
        text = "P0370102"
        e.Graphics.DrawRectangle(Pens.Blue, 80, 60, 100, 30)
        e.Graphics.DrawString(text, fuente2, Brushes.Blue, 85, 65)

        text = "Diametro Ppal"
        e.Graphics.DrawString(text, fuente3, Brushes.Blue, 190, 65)

        text = "14''"
        e.Graphics.DrawRectangle(Pens.Blue, 280, 60, 50, 30)
        e.Graphics.DrawString(text, fuente2, Brushes.Blue, 285, 65)

        text = "Union WM"
        e.Graphics.DrawString(text, fuente3, Brushes.Blue, 340, 65)
        text = "01"
        e.Graphics.DrawRectangle(Pens.Blue, 410, 60, 50, 30)
        e.Graphics.DrawString(text, fuente2, Brushes.Blue, 415, 65)

        text = "Fecha Impresión"
        e.Graphics.DrawString(text, fuente3, Brushes.Blue, 340, 25)
        text = "15-08-2020 14:05:06"
        e.Graphics.DrawRectangle(Pens.Blue, 445, 15, 200, 30)
        e.Graphics.DrawString(text, fuente2, Brushes.Blue, 450, 25)

        text = "Peso Total"
        e.Graphics.DrawString(text, fuente3, Brushes.Blue, 470, 65)

        text = "12 Kg"
        e.Graphics.DrawRectangle(Pens.Blue, 550, 60, 50, 30)
        e.Graphics.DrawString(text, fuente2, Brushes.Blue, 555, 65)

        text = "Asunto"
        e.Graphics.DrawString(text, fuente2, Brushes.Blue, 750, 25)

        text = "PM20/044"
        e.Graphics.DrawRectangle(Pens.Blue, 805, 15, 100, 30)
        e.Graphics.DrawString(text, fuente2, Brushes.Blue, 810, 25)

        text = "Delegación"
        e.Graphics.DrawString(text, fuente3, Brushes.Blue, 900, 25)

        text = "Puertollano"
        e.Graphics.DrawRectangle(Pens.Blue, 995, 15, 100, 30)
        e.Graphics.DrawString(text, fuente2, Brushes.Blue, 1020, 25)

        '---------------------------
        'IMAGEN GRANDE

        mRectf = New RectangleF(585, 60, 550, 780)

        '-- Obtenga la imagen
        mImage = Image.FromFile("C://temporal/" & "248783" & ".png")

        '-- Dibuja la imagen
        e.Graphics.DrawImage(mImage, mRectf)
        ' Image.FromFile keeps the file locked until the image is disposed, so each image is
        ' released right after drawing. The page can then be rendered again, as preview and print
        ' both do.
        mImage.Dispose()

        '---------------------------

        'IMAGEN PEQUEÑA MEDIDA
        mRectf = New RectangleF(10, 100, 200, 200)

        '-- Obtenga la imagen
        mImage = Image.FromFile("C://temporal/6.png")

        '-- Dibuja la imagen
        e.Graphics.DrawImage(mImage, mRectf)
        mImage.Dispose()

        'TEXTO #
        text = "ANGULO"
        ' The labels at x 180 overlap the right edge of the small image (x 10 to 210), while the
        ' value boxes start at x 235. The four rows step 30 units apart, from y 135 to 225.
        e.Graphics.DrawString(text, fuente3, Brushes.Blue, 180, 140)
        text = "L50*5"
        e.Graphics.DrawRectangle(Pens.Blue, 235, 135, 80, 20)
        e.Graphics.DrawString(text, fuente2, Brushes.Blue, 250, 140)

        text = "L"
        e.Graphics.DrawString(text, fuente3, Brushes.Blue, 180, 170)
        text = "120 mm"
        e.Graphics.DrawRectangle(Pens.Blue, 235, 165, 80, 20)
        e.Graphics.DrawString(text, fuente2, Brushes.Blue, 250, 170)

        text = "H"
        e.Graphics.DrawString(text, fuente3, Brushes.Blue, 180, 200)
        text = "10 mm"
        e.Graphics.DrawRectangle(Pens.Blue, 235, 195, 80, 20)
        e.Graphics.DrawString(text, fuente2, Brushes.Blue, 250, 200)

        text = "Peso"
        e.Graphics.DrawString(text, fuente3, Brushes.Blue, 180, 230)
        text = "2 Kg"
        e.Graphics.DrawRectangle(Pens.Blue, 235, 225, 80, 20)
        e.Graphics.DrawString(text, fuente2, Brushes.Blue, 250, 230)

        ' The fonts are created on every page render, so they are disposed here to avoid leaking
        ' GDI handles.
        fuente.Dispose()
        fuente2.Dispose()
        fuente3.Dispose()
        fuente4.Dispose()


    End Sub

    Private Sub Button98_Click(sender As Object, e As EventArgs) Handles Button98.Click
        Dim _variante As Integer = Me.ComboBox78.SelectedValue
        Dim _val_variante_pieza As Integer = Me.ComboBox84.SelectedValue


        Dim _val_diametro_ppal As Integer
        Dim _id_elemento_soporte As Integer
        Dim _id_elemento As Integer

        Dim val_combo As Integer
        Dim val_control As Integer

        Dim prontuario, val As String

        ' The revision id fetched here is written into every inserted row. A value of -1 is stored
        ' as Null.
        Dim d As New Consultas_soportes(_asunto, _auth_id, id_cliente)

        revision_standart_ingenieria = d.GetRevisionStandart(Me.ComboBox82.SelectedValue, Convert.ToInt32(Me.NumericUpDown2.Value))

        Dim _id_revision = revision_standart_ingenieria
        ' The date is built as year-month-day with zero-padded parts, for example month 3 and day
        ' 5 give "03" and "05", so it can go into the SQL as a literal without depending on
        ' culture.
        Dim f_revision As String = Me.DateTimePicker16.Value.Year & "-" & Format(Me.DateTimePicker16.Value.Month, "00") & "-" & Format(Me.DateTimePicker16.Value.Day, "00")

        If Not cnx.isOpen() Then
            cnx.abrirConexion()
        End If
        ' Every INSERT from the loop runs under this one transaction, so either all combos are
        ' saved or none are.
        cnx.mytrans = cnx.conexion.BeginTransaction

        Try
            For Each control As Control In Me.Panel42.Controls

                'Capturar solo los combos
                If TypeOf control Is ComboBox Then

                    'relacion con el name del textbox
                    Dim comboNameAux As ComboBox = CType(control, ComboBox)
                    ' The first three underscore parts of the combo name form the key that its
                    ' TextBoxes must contain. A combo name with fewer than three underscores makes
                    ' Split index out of range, and the transaction is rolled back.
                    Dim controlNameAux As String = comboNameAux.Name.Split("_")(0) & "_" & comboNameAux.Name.Split("_")(1) & "_" & comboNameAux.Name.Split("_")(2)

                    'variable
                    val_combo = comboNameAux.SelectedValue

                    prontuario = ""
                    val = ""

                    'Busco todos los controles en la tabla que esten dentro del contro actual que contenga la relacion con el control anterior
                    For Each control_2 As Control In Me.Panel42.Controls
                        ' A TextBox belongs to this combo only if its name contains the key and it
                        ' sits in the same column, at the same X. The ids taken from its name come
                        ' from parts 0 to 2 and overwrite the values from any earlier match.
                        If TypeOf control_2 Is TextBox Then
                            Dim controlAux As TextBox = CType(control_2, TextBox)

                            'Itero solo los controles que esten dentro del rango en X del control actual
                            If controlAux.Name.Contains(controlNameAux) = True And (controlAux.Location.X = comboNameAux.Location.X) Then

                                'capturar id de diametro
                                _val_diametro_ppal = controlAux.Name.Split("_")(0)

                                'capturo el id del elemento soporte
                                _id_elemento_soporte = controlAux.Name.Split("_")(2)

                                'capturo el id del elemento
                                _id_elemento = controlAux.Name.Split("_")(1)

                                val_control = controlAux.Name.Split("_")(3)

                                'verifico que no este vacio el texto
                                If controlAux.Text <> "" Or IsNothing(controlAux.Text) Then
                                    ' Each non-empty box puts its column name (name part 4) and
                                    ' its value at the front of two lists. Both lists are built in
                                    ' the same order, so column and value stay aligned. Two boxes
                                    ' give, for example, ", b, a" and ", '2.00', '1.00'".
                                    prontuario = ", " & controlAux.Name.Split("_")(4) & prontuario
                                    ' Decimal.Parse follows the current culture, so a comma
                                    ' decimal is turned into a dot for the SQL literal. For
                                    ' example, "12,5" becomes "12,50" and then "12.50". Text that
                                    ' does not parse throws, and rows inserted for earlier combos
                                    ' are rolled back.
                                    val = ", '" & Format(Decimal.Parse(controlAux.Text), "0.00").ToString.Replace(",", ".") & "'" & val
                                End If
                            Else

                            End If

                        Else

                        End If
                    Next

                    Dim sql As String
                    ' The fixed columns are followed by the dynamic ones. Any id still at -1 is
                    ' written as SQL Null, and the employee id and Now() fill the creation fields.
                    sql = "INSERT INTO gstpr_iso_ing_dimensiones_elementos_soportes (id_soporte, id_variante, id_elemento, id_diametro_ppal, id_elemento_soporte, id_prontuario, id_revision_soporte, inicio_revision, 
                        empleado_crear, fecha_crear" & prontuario & ") VALUES (" & _variante & ", " & _val_variante_pieza & ", " & IIf(_id_elemento = -1, "Null", _id_elemento) & ", " & IIf(_val_diametro_ppal = -1, "Null", _val_diametro_ppal) & ", 
                        " & IIf(_id_elemento_soporte = -1, "Null", _id_elemento_soporte) & ", " & IIf(val_combo = -1, "Null", val_combo) & ", " & IIf(_id_revision = -1, "Null", _id_revision) & ", 
                        '" & f_revision & "', " & Me._auth_id & ", Now()" & val & ")"
                    cnx.manipuladorDatos(sql)

                End If
            Next

            ' The commit comes only after every combo's INSERT has succeeded. The connection is
            ' closed before the panel is cleared.
            Me.cnx.mytrans.Commit()
            Me.cnx.cerrarConexion()

            ' Controls are removed from the highest index down, because removing one shifts the
            ' indexes of those after it. Buttons stay. PictureBox images are disposed before their
            ' control.
            For contador As Integer = Me.Panel42.Controls.Count - 1 To 0 Step -1
                Dim con1 = Me.Panel42.Controls.Item(contador)
                If (TypeOf con1 Is Button) = False Then
                    Me.Panel42.Controls.Remove(con1)
                    If TypeOf con1 Is PictureBox AndAlso DirectCast(con1, PictureBox).Image IsNot Nothing Then DirectCast(con1, PictureBox).Image.Dispose()
                    con1.Dispose()
                End If
            Next


            Me.Panel42.Visible = False

        Catch ex As Exception
            ' The message box is shown before the rollback, so the user sees the error while the
            ' transaction is still open.
            MsgBox(ex.Message, vbExclamation, Me.Text)
            ' The inserts are rolled back and the connection is closed on failure too. The panel
            ' stays visible with its controls, so the entered values remain on screen.
            Me.cnx.mytrans.Rollback()
            Me.cnx.cerrarConexion()
        End Try
    End Sub

End Class
