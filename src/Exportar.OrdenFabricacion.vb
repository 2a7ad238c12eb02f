' Builds a printable fabrication order in a new, visible Excel workbook from the shared state on
' Isometrico (oficio, localizacion, isometrico and the rows of tabla03). The first sheet gets
' fixed column widths, a title row, a logo and a row of column headings. It then walks tabla03 in
' order, writing a spool header whenever id_spool changes and a four-row block for every union.
' The workbook is left open in Excel and is not saved here.
Imports Microsoft.Office.Interop
Imports MySqlConnector
Imports System.IO
Imports System.Data.SqlClient
Imports System.Drawing.Imaging
Imports Microsoft.Office.Core

Partial Public Class Exportar
    Sub imprimir_orden_de_fabricacion()
        Dim aplicacion As Microsoft.Office.Interop.Excel.Application
        Dim libros_de_trabajo As Microsoft.Office.Interop.Excel.Workbooks
        Dim libro_de_trabajo As Microsoft.Office.Interop.Excel.Workbook
        Dim hoja_de_trabajo As Microsoft.Office.Interop.Excel.Worksheet
        Dim hoja_de_trabajo2 As Microsoft.Office.Interop.Excel.Worksheet
        Dim rango As Microsoft.Office.Interop.Excel.Range

        'Instanciar una nueva aplicación de Excel
        aplicacion = New Microsoft.Office.Interop.Excel.Application()

        ' Excel is shown to the user, and its prompts are turned off so interop calls are not held
        ' up by dialogs.
        aplicacion.Visible = True
        aplicacion.DisplayAlerts = False

        'Agregar libros de trabajo
        libros_de_trabajo = aplicacion.Workbooks

        'Agregar un libro de trabajo
        libro_de_trabajo = libros_de_trabajo.Add

        ' Blocks the calling thread for five seconds before the first sheet is read.
        System.Threading.Thread.Sleep(5000)
        ' The first sheet is fetched by position, so its localized name does not matter.
        hoja_de_trabajo = libro_de_trabajo.Sheets(1)

        ' These sheet-wide defaults come first; the column and row settings below override them
        ' for specific columns and rows.
        hoja_de_trabajo.Rows.RowHeight = 16
        hoja_de_trabajo.Columns.ColumnWidth = 10


        hoja_de_trabajo.Columns.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
        hoja_de_trabajo.Columns.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter


        With hoja_de_trabajo.Columns(1)
            .Columns.ColumnWidth = 12
            .HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
            .VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
        End With

        ' Column E holds the long material descriptions, so it is by far the widest column.
        With hoja_de_trabajo.Columns(5)
            .ColumnWidth = 85
            .HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
            .VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
        End With

        ' Columns F to H hold length, material and schedule and share a width of 12.
        For i As Integer = 6 To 8
            With hoja_de_trabajo.Columns(i)
                .ColumnWidth = 12
            End With
        Next

        'ORDEN DE FABRICACION
        With hoja_de_trabajo.Rows(1)
            .RowHeight = 50

            With .Font
                .Size = 18
                .FontStyle = "calibrí"
                .Bold = True

            End With

            .HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
            .VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter

        End With

        ' Applies thin borders and a light fill across the title row A1:H1, the same span as the
        ' table columns below.
        With hoja_de_trabajo.Range(hoja_de_trabajo.Cells(1, "a"), hoja_de_trabajo.Cells(1, "h"))
            .Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
            .Borders.Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
            .Interior.Color = Drawing.ColorTranslator.ToOle(Drawing.Color.AliceBlue)
        End With


        ' Concatenates Isometrico.oficio into the title, so oficio must already be set before this
        ' method is called.
        hoja_de_trabajo.Cells(1, "e") = "ORDEN DE FABRICACION " + Isometrico.oficio
        hoja_de_trabajo.Cells(1, "a") = Isometrico.localizacion
        hoja_de_trabajo.Cells(1, "b") = Isometrico.isometrico

        ' Merges B1:D1 so the isometric value spans three columns.
        With hoja_de_trabajo.Range(hoja_de_trabajo.Cells(1, "b"), hoja_de_trabajo.Cells(1, "d"))
            .Cells.MergeCells = True
        End With


        hoja_de_trabajo.Cells(1, "f") = "Fecha Impresión " + Now()

        With hoja_de_trabajo.Cells(1, "f")
            .Font.Size = 10
            .Font.Bold = True
            .HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignJustify
        End With


        hoja_de_trabajo.Cells(1, "g") = "Nº OF "
        With hoja_de_trabajo.Cells(1, "g")
            .Font.Size = 10
            .Font.Bold = True
            .HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignJustify
        End With

        hoja_de_trabajo.Cells(1, "h") = "Fecha Fabricación " + Now.ToShortDateString()
        With hoja_de_trabajo.Cells(1, "h")
            .Font.Size = 10
            .Font.Bold = True
            .HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignJustify
        End With


        ' Add a logo to the worksheet that is centered in the cell region
        Dim cellRange1 = hoja_de_trabajo.Cells(1, 1)
        ' Measures the width of cell A1 as the distance from its left edge to the left edge of B1,
        ' and its height the same way from A2; both values are in points.
        Dim cellWidth As Double = cellRange1.Offset(0, 1).Left - cellRange1.Left
        Dim cellLeft As Single = cellRange1.Left + cellWidth / 2 - 170
        ' Clamps the computed left edge to at least 1 point, so the picture is never placed at a
        ' negative offset.
        If cellLeft < 1 Then cellLeft = 1

        Dim cellHeight As Double = cellRange1.Offset(1, 0).Top - cellRange1.Top
        Dim cellTop As Single = cellRange1.Top + cellHeight / 2 - 127.5
        If cellTop < 1 Then cellTop = 1

        ' Writes the embedded logo resource to a PNG file in the user's Documents folder, because
        ' AddPicture takes a file path rather than an image object.
        My.Resources.logo_solvirel1.Save(My.Computer.FileSystem.SpecialDirectories.MyDocuments + "\logo-solvirel.png", ImageFormat.Png)

        ' LinkToFile is msoFalse and SaveWithDocument is msoTrue, so the picture is embedded in
        ' the workbook. This is why the temporary file can be deleted right afterwards. The
        ' picture is drawn at 70 by 35 points, 250 points to the right of the clamped left edge.
        hoja_de_trabajo.Shapes _
            .AddPicture(My.Computer.FileSystem.SpecialDirectories.MyDocuments + "\logo-solvirel.png", _
                        MsoTriState.msoFalse, MsoTriState.msoTrue, cellLeft + 250, cellTop + 5, 70, 35)

        System.IO.File.Delete(My.Computer.FileSystem.SpecialDirectories.MyDocuments + "\logo-solvirel.png")

        With hoja_de_trabajo
            ' Row 2 is a thin spacer between the title and the column headings.
            .Rows(2).RowHeight = 8
        End With
        With hoja_de_trabajo.Rows(3)

            .RowHeight = 17
            .Font.Size = 10
            .Font.FontStyle = "calibrí"
            .Font.Bold = True
            .HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
            .VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
        End With
        ' Double borders on A3:H3 mark the heading row off from the data below it.
        With hoja_de_trabajo.Range(hoja_de_trabajo.Cells(3, "a"), hoja_de_trabajo.Cells(3, "h"))
            .Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlDouble
            .Borders.Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
            .Font.Size = 9
            .Font.Bold = True
        End With


        hoja_de_trabajo.Cells(3, "A") = "COD. UNION"
        hoja_de_trabajo.Cells(3, "B") = "Ø'' / Ø'' Eq."
        hoja_de_trabajo.Cells(3, "C") = "T. Un / Loc."
        hoja_de_trabajo.Cells(3, "D") = "TT / TC"
        hoja_de_trabajo.Cells(3, "E") = "MATERIAL 1 / MATERIAL 2"
        hoja_de_trabajo.Cells(3, "F") = "LARGO"
        hoja_de_trabajo.Cells(3, "G") = "MATERIAL"
        hoja_de_trabajo.Cells(3, "H") = "SCHEDULE"

        ' Row 4 is another thin spacer, so data starts at row 5.
        With hoja_de_trabajo.Rows(4)
            .RowHeight = 8

        End With

        ' fila is the next free sheet row. iii holds the id_spool of the previous table row and
        ' starts as "0" before any row has been read.
        Dim fila As Integer = 5
        Dim iii As String = "0"

        ' Every row is read by column name, so tabla03 must contain each column used below, or the
        ' lookup fails.
        For Each row In Isometrico.tabla03.Rows

            ' A header is written only when id_spool differs from the previous row's value. If the
            ' rows of one spool are not next to each other, that spool gets a new header each time
            ' it reappears.
            If iii <> row("id_spool") Then

                hoja_de_trabajo.Cells(fila, "A") = "SPOOL: " & row("spool")

                ' The spool label is merged across A:B and the oficio label across C:D.
                With hoja_de_trabajo.Range(hoja_de_trabajo.Cells(fila, "a"), hoja_de_trabajo.Cells(fila, "b"))
                    .Cells.MergeCells = True
                End With

                hoja_de_trabajo.Cells(fila, "C") = "Código/Nombre " + Isometrico.oficio


                With hoja_de_trabajo.Range(hoja_de_trabajo.Cells(fila, "c"), hoja_de_trabajo.Cells(fila, "d"))
                    .Cells.MergeCells = True
                End With


                With hoja_de_trabajo.Range(hoja_de_trabajo.Cells(fila, "a"), hoja_de_trabajo.Cells(fila, "e"))
                    .Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlDouble
                    .Borders.Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                End With

                With hoja_de_trabajo.Rows(fila)
                    .RowHeight = 17

                    With .Font
                        .Size = 9
                        .FontStyle = "calibrí"
                        .Bold = True
                    End With

                    .HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                    .VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter

                End With

                With hoja_de_trabajo.Rows(fila + 1)
                    .RowHeight = 10
                End With

                ' The header takes two rows, the header itself and a 10-point spacer. For example,
                ' a first spool header lands on row 5 and its first union starts on row 7.
                fila += 2

                iii = row("id_spool")

            End If

            ' The first line of a union block is the TT line, read from the fields ending in 1.
            hoja_de_trabajo.Cells(fila, "A") = row("cod_union")
            hoja_de_trabajo.Cells(fila, "B") = row("diametro_pulgadas")
            hoja_de_trabajo.Cells(fila, "C") = row("tipo_union")
            hoja_de_trabajo.Cells(fila, "D") = "TT"
            hoja_de_trabajo.Cells(fila, "E") = row("material1")
            ' Shrink-to-fit keeps long material text inside column E instead of letting it spill
            ' into F.
            hoja_de_trabajo.Cells(fila, "E").shrinktofit = True
            hoja_de_trabajo.Cells(fila, "F") = row("largo1")
            hoja_de_trabajo.Cells(fila, "G") = row("t_material1")
            hoja_de_trabajo.Cells(fila, "H") = row("schedule1")

            With hoja_de_trabajo.Range(hoja_de_trabajo.Cells(fila, "a"), hoja_de_trabajo.Cells(fila, "h"))
                .Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlDashDot
                .Borders.Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
            End With

            ' The row between the TT and TC lines is squeezed to 7 points.
            With hoja_de_trabajo.Rows(fila + 1)
                .RowHeight = 7
            End With

            ' The TC line sits two rows below, at fila + 2, and reads the fields ending in 2.
            ' Column A is left empty because of the merge that follows.
            hoja_de_trabajo.Cells(fila + 2, "B") = row("pulgadas_equivalentes")
            hoja_de_trabajo.Cells(fila + 2, "C") = row("zona_trabajo")
            hoja_de_trabajo.Cells(fila + 2, "D") = "TC"
            hoja_de_trabajo.Cells(fila + 2, "E") = row("material2")
            hoja_de_trabajo.Cells(fila + 2, "E").shrinktofit = True
            hoja_de_trabajo.Cells(fila + 2, "F") = row("largo2")
            hoja_de_trabajo.Cells(fila + 2, "G") = row("t_material2")
            hoja_de_trabajo.Cells(fila + 2, "H") = row("schedule2")

            With hoja_de_trabajo.Range(hoja_de_trabajo.Cells(fila + 2, "a"), hoja_de_trabajo.Cells(fila + 2, "h"))
                .Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlDashDot
                .Borders.Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
            End With

            ' Merges column A across all three rows, so one union code covers both the TT and TC
            ' lines.
            With hoja_de_trabajo.Range(hoja_de_trabajo.Cells(fila, "a"), hoja_de_trabajo.Cells(fila + 2, "a"))
                .Cells.MergeCells = True
            End With

            ' This double-line style is applied after the dash-dot borders, so it replaces them on
            ' every border of the range that it sets.
            With hoja_de_trabajo.Range(hoja_de_trabajo.Cells(fila, "a"), hoja_de_trabajo.Cells(fila + 2, "h"))
                .Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlDouble
            End With

            With hoja_de_trabajo.Rows(fila + 3)
                .RowHeight = 10
            End With

            ' Each union uses four rows: the TT line, the spacer, the TC line and a 10-point gap.
            ' Starting at row 7, the unions fall on rows 7, 11, 15 and so on until the next spool
            ' header.
            fila = fila + 4

        Next

    End Sub

End Class
