' Builds a formatted list of materials in a new, visible Excel workbook from the rows of
' Isometrico.tabla03. It lays out column widths, a title row with two embedded logo images and a
' seven-column header row. It then walks the table and writes a bold group row (cod_isometrico)
' each time id_isometrico differs from the previous row's, followed by one bordered row per item.
' The counter a steps by two so that every written row is followed by an 8-point spacer row.
' Unsorted input produces a repeated group row at every change of id_isometrico.
Imports Microsoft.Office.Core
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Exportar

    Public Sub imprimir_lista_materiales()

        Dim ObjetoExcel As Excel.Application = Nothing
        Dim libros As Excel.Workbooks = Nothing
        Dim libro As Excel.Workbook = Nothing
        Dim hoja As Excel.Worksheet = Nothing
        Dim hoja2 As Excel.Worksheet = Nothing
        Dim rango As Excel.Range = Nothing

        ObjetoExcel = New Excel.Application
        ObjetoExcel.Visible = True ' hacer visible la hoja excel
        ObjetoExcel.DisplayAlerts = False

        libros = ObjetoExcel.Workbooks
        libro = libros.Add ' agrega un libro
        ' Blocks the calling thread for five seconds after the workbook is added, before any sheet
        ' is touched.
        System.Threading.Thread.Sleep(5000)

        ' The first sheet is fetched by position, so its localized name does not matter.
        hoja = libro.Sheets(1) ' seleccionar hoja

        ' Whole-sheet defaults come first; columns 1 to 3 below override only their own widths and
        ' alignment.
        hoja.Rows.RowHeight = 15
        hoja.Columns.ColumnWidth = 20
        hoja.Columns.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        hoja.Columns.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
        With hoja.Columns(1)
            .Columns.ColumnWidth = 30
            .HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            .VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
        End With
        With hoja.Columns(2)
            .ColumnWidth = 75
            .HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            .VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
        End With
        With hoja.Columns(3)
            .ColumnWidth = 15
        End With

        With hoja.Rows(1)
            .RowHeight = 50
            .Font.Size = 18
            .Font.FontStyle = "calibrí"
            .Font.Bold = True
            .HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            .VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
        End With
        ' Rows 1, 3, every group row and every item row each get borders across A to G, matching
        ' the seven header columns.
        rango = hoja.Range(hoja.Cells(1, "a"), hoja.Cells(1, "g"))
        With rango.Borders
            .LineStyle = Excel.XlLineStyle.xlContinuous
            .Weight = 2
        End With
        ' Excel expects an OLE color integer, so the .NET color is converted with
        ' ColorTranslator.ToOle.
        rango.Interior.Color = ColorTranslator.ToOle(Color.AliceBlue)

        ' The title goes in C1, while the logos sit over the left columns.
        hoja.Cells(1, "C") = "LISTADO DE MATERIALES " & Isometrico.ComboBox23.Text

        'foto
        ' Calcular la posición de la foto
        Dim celda As Object = hoja.Cells(1, 1)
        ' The cell's width is the left edge of B minus the left edge of A. For example, if A
        ' starts at 0 and is 165 points wide, leftSolvirel = 82.5 - 170 = -87.5, which is clamped
        ' to 1, so the logos land at 6 and 91 points.
        Dim anchoCelda As Double = CDbl(celda.Offset(0, 1).Left - celda.Left)
        Dim leftSolvirel As Single = CSng(celda.Left + (anchoCelda / 2) - 170.0)
        If leftSolvirel < 1 Then
            leftSolvirel = 1
        End If
        ' The same clamping applies to the 50-point row 1: 0 + 25 - 127.5 = -102.5 becomes 1, so
        ' both logos sit 6 points from the top.
        Dim altoCelda As Double = CDbl(celda.Offset(1, 0).Top - celda.Top)
        Dim topSolvirel As Single = CSng(celda.Top + (altoCelda / 2) - 127.5)
        If topSolvirel < 1 Then
            topSolvirel = 1
        End If

        ' AddPicture takes a file path, so the resource images are first written as PNG files to
        ' the Documents folder.
        My.Resources.logo_solvirel1.Save(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\logo-solvirel.png", System.Drawing.Imaging.ImageFormat.Png)
        My.Resources.logo_norravex_694x574.Save(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\logo-norravex.png", System.Drawing.Imaging.ImageFormat.Png)
        hoja.Shapes.AddPicture(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\logo-solvirel.png", MsoTriState.msoFalse, MsoTriState.msoTrue, leftSolvirel + 5, topSolvirel + 5, 70, 35)
        hoja.Shapes.AddPicture(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\logo-norravex.png", MsoTriState.msoFalse, MsoTriState.msoTrue, leftSolvirel + 90, topSolvirel + 5, 60, 35)
        ' Both pictures are inserted with LinkToFile false and SaveWithDocument true, so they are
        ' embedded and the temporary files can be deleted.
        System.IO.File.Delete(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\logo-solvirel.png")
        System.IO.File.Delete(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\logo-norravex.png")

        With hoja.Rows(2)
            .RowHeight = 8
        End With
        With hoja.Rows(3)
            .RowHeight = 17
            .Font.Size = 10
            .Font.FontStyle = "calibrí"
            .Font.Bold = True
            .HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            .VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
        End With
        rango = hoja.Range(hoja.Cells(3, "a"), hoja.Cells(3, "g"))
        With rango.Borders
            .LineStyle = Excel.XlLineStyle.xlContinuous
            .Weight = 2
        End With
        hoja.Cells(3, "A") = "Nº LISTADO"
        hoja.Cells(3, "B") = "MATERIAL"
        hoja.Cells(3, "C") = "CANTIDAD"
        hoja.Cells(3, "D") = "SOLICITADO"
        hoja.Cells(3, "E") = "PREV. ENTREGA"
        hoja.Cells(3, "F") = "COMPLETO"
        hoja.Cells(3, "G") = "ASIGNADO A UNIONES"

        With hoja.Rows(4)
            .RowHeight = 8
        End With

        ' Items start at row 5, below the header in row 3 and the spacer in row 4.
        Dim a As Integer = 5
        ' Starting at "0" means the first row always opens a group; a list with no drawing
        ' (id_isometrico Null) gets a group of its own.
        Dim isom As Object = "0"

        For Each row As Object In Isometrico.tabla03.Rows
            If Not isom.Equals(row("id_isometrico")) Then
                hoja.Cells(a, "A") = row("cod_isometrico")

                With hoja.Rows(a)
                    .RowHeight = 17
                    .Font.Size = 9
                    .Font.FontStyle = "calibrí"
                    .Font.Bold = True
                    .HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                    .VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                End With

                rango = hoja.Range(hoja.Cells(a, "a"), hoja.Cells(a, "g"))
                With rango.Borders
                    .LineStyle = Excel.XlLineStyle.xlContinuous
                    .Weight = 2
                End With

                With hoja.Rows(a + 1)
                    .RowHeight = 8
                End With
                ' The group row uses a and its spacer uses a + 1, so the first item lands on a +
                ' 2; a group at 5 puts its first item at 7.
                a = a + 2
                isom = row("id_isometrico")
            End If

            hoja.Cells(a, "A") = row("lista_materiales")
            hoja.Cells(a, "B") = row("descripcion")
            ' Long descriptions are shrunk to fit the 75-wide column B instead of wrapping.
            hoja.Cells(a, "B").shrinktofit = True
            hoja.Cells(a, "C") = row("cantidad")
            hoja.Cells(a, "D") = row("Solicitado")
            hoja.Cells(a, "E") = row("Prev_entrega")
            hoja.Cells(a, "F") = row("Completo")

            ' The leading apostrophe makes Excel keep the joined code as text, so a value such as
            ' "12-3" is not turned into a date or number.
            hoja.Cells(a, "G") = "'" & row("cod_union") & "-" & row("union2")

            rango = hoja.Range(hoja.Cells(a, "a"), hoja.Cells(a, "g"))
            With rango.Borders
                .LineStyle = Excel.XlLineStyle.xlContinuous
                .Weight = 2
            End With

            With hoja.Rows(a + 1)
                .RowHeight = 8
            End With

            ' Each item row plus its spacer takes two rows, so consecutive items in one group fall
            ' on 7, 9, 11.
            a = a + 2

        Next

    End Sub

End Class
