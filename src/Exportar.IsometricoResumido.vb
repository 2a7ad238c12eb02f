' Builds a one-sheet Excel welding map for one isometric through COM automation, then saves it as
' an .xlsx in the user's Documents folder. The steps run in a fixed order: sheet-wide sizes, the
' merged title block in rows 1 to 4, the two-row column header in rows 6 and 7, the embedded logo,
' two rows per record of tbl from row 8, and a signature block below the last record. Later steps
' override formatting set by earlier ones, so reordering blocks changes the result. Excel is
' closed in the Finally block whether or not the save succeeded.
Imports Microsoft.Office.Core
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.IO
Imports System.Threading
Imports System.Drawing

Partial Public Class Exportar

    ''' <summary>
    ''' Returns nothing; the output is the saved file. cod_isometrico only appears in the title
    ''' text, while nombre_archivo only feeds the file name.
    ''' </summary>
    Sub imprimir_isometrico_resumido(cod_isometrico As String, nombre_archivo As String)
        Dim App As Excel.Application = Nothing
        Dim wrkbooks As Excel.Workbooks = Nothing
        Dim wrkbook As Excel.Workbook = Nothing
        Dim wrksheet As Excel.Worksheet = Nothing
        Dim wrksheet2 As Excel.Worksheet = Nothing
        Dim celdas2 As Excel.Range = Nothing
        Dim leftOffset As Single
        Dim topOffset As Single
        Dim anchoCelda As Double
        Dim altoCelda As Double

        ' Created outside the Try, so if starting Excel fails there is nothing for Finally to
        ' close.
        App = New Excel.Application
        Try
        ' Excel stays visible while the sheet is filled. With alerts off, Excel takes the default
        ' answer to any prompt, which lets SaveAs overwrite an existing file of the same name
        ' without asking.
        App.Visible = True
        App.DisplayAlerts = False
        wrkbooks = App.Workbooks
        wrkbook = wrkbooks.Add
        ' Blocks the calling thread for five seconds before the first sheet is touched.
        Thread.Sleep(5000)
        wrksheet = wrkbook.Sheets(1)
        ' Every row gets height 15 first and rows 1 to 4 are then raised to 27, so this line must
        ' stay before that loop or it would undo it.
        wrksheet.Rows.RowHeight = 15
        For i As Integer = 1 To 4
            With wrksheet.Rows(i, Type.Missing)
                .RowHeight = 27
                .Cells.Font.Bold = True
            End With
        Next
        wrksheet.Columns.ColumnWidth = 11
        wrksheet.Columns.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        wrksheet.Columns.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
        For i As Integer = 1 To 4
            With wrksheet.Columns(i, Type.Missing)
                .Columns.ColumnWidth = 8
                .HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                .VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            End With
        Next
        For i As Integer = 9 To 10
            With wrksheet.Columns(i, Type.Missing)
                .Columns.ColumnWidth = 8
                .HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                .VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            End With
        Next

        'Hoja 1 (caja 3)
        For i As Integer = 6 To 7
            With wrksheet.Rows(i, Type.Missing)
                .Cells.Font.Bold = True
            End With
        Next

        ' A1:D4 becomes one block, the area that receives the logo placed further down.
        celdas2 = wrksheet.Range(wrksheet.Cells(1, "a"), wrksheet.Cells(4, "d"))
        celdas2.Cells.MergeCells = True
        ' E1:R2 holds the report title. Each of rows 1 to 4 in S:U is merged on its own, so the
        ' revision and sheet labels can sit in S3 and S4.
        celdas2 = wrksheet.Range(wrksheet.Cells(1, "e"), wrksheet.Cells(2, "r"))
        celdas2.Cells.MergeCells = True
        celdas2.Cells.Font.Size = 20
        For i As Integer = 1 To 4
            celdas2 = wrksheet.Range(wrksheet.Cells(i, "s"), wrksheet.Cells(i, "u"))
            celdas2.Cells.MergeCells = True
            celdas2.Cells.Font.Size = 20
        Next
        For i As Integer = 3 To 4
            celdas2 = wrksheet.Range(wrksheet.Cells(i, "e"), wrksheet.Cells(i, "i"))
            celdas2.Cells.MergeCells = True
            celdas2.Cells.Font.Size = 20
            celdas2 = wrksheet.Range(wrksheet.Cells(i, "j"), wrksheet.Cells(i, "r"))
            celdas2.Cells.MergeCells = True
            celdas2.Cells.Font.Size = 20
        Next

        celdas2 = wrksheet.Range(wrksheet.Cells(1, "a"), wrksheet.Cells(4, "d"))
        celdas2.Cells.MergeCells = True
        ' B6:D6 spans the three join sub-columns B, C and D under one "Join" label, and I6:J6
        ' spans the two welder columns.
        celdas2 = wrksheet.Range(wrksheet.Cells(6, "b"), wrksheet.Cells(6, "d"))
        celdas2.Cells.MergeCells = True
        celdas2 = wrksheet.Range(wrksheet.Cells(6, "i"), wrksheet.Cells(6, "j"))
        celdas2.Cells.MergeCells = True

        celdas2 = wrksheet.Range(wrksheet.Cells(1, "a"), wrksheet.Cells(4, "U"))
        celdas2.Interior.Color = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.AliceBlue)
        With celdas2.Borders
            .LineStyle = Excel.XlLineStyle.xlContinuous
        End With

        ' Columns with a single header label are merged down across rows 6 and 7; the unmerged
        ' columns get a second label in row 7.
        celdas2 = wrksheet.Range(wrksheet.Cells(6, "e"), wrksheet.Cells(7, "e"))
        celdas2.Cells.MergeCells = True
        celdas2 = wrksheet.Range(wrksheet.Cells(6, "f"), wrksheet.Cells(7, "f"))
        celdas2.Cells.MergeCells = True
        celdas2 = wrksheet.Range(wrksheet.Cells(6, "h"), wrksheet.Cells(7, "h"))
        celdas2.Cells.MergeCells = True
        celdas2 = wrksheet.Range(wrksheet.Cells(6, "m"), wrksheet.Cells(7, "m"))
        celdas2.Cells.MergeCells = True
        celdas2 = wrksheet.Range(wrksheet.Cells(6, "n"), wrksheet.Cells(7, "n"))
        celdas2.Cells.MergeCells = True
        celdas2 = wrksheet.Range(wrksheet.Cells(6, "t"), wrksheet.Cells(7, "t"))
        celdas2.Cells.MergeCells = True
        celdas2 = wrksheet.Range(wrksheet.Cells(6, "u"), wrksheet.Cells(7, "u"))
        celdas2.Cells.MergeCells = True

        celdas2 = wrksheet.Range(wrksheet.Cells(6, "a"), wrksheet.Cells(7, "U"))
        celdas2.Interior.Color = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.AliceBlue)
        With celdas2.Borders
            .LineStyle = Excel.XlLineStyle.xlContinuous
        End With

        ' Text goes into the top-left cell of each merged area, the cell whose value Excel shows
        ' for the whole merge.
        wrksheet.Cells(1, "e") = "WELDINGMAP reducido"
        ' id_asunto_ is read from the class, not passed in as a parameter.
        wrksheet.Cells(3, "e") = "Asunto: " & id_asunto_
        wrksheet.Cells(3, "j") = "Isométrico: " & cod_isometrico
        wrksheet.Cells(3, "s") = "Revisión "
        wrksheet.Cells(4, "s") = "Hoja 1 de 2"

        wrksheet.Cells(6, "a") = "Location"
        wrksheet.Cells(6, "b") = "Join"
        wrksheet.Cells(6, "e") = "WPS"
        wrksheet.Cells(6, "f") = "Mat. Base"
        wrksheet.Cells(6, "g") = "Nº Head 1"
        wrksheet.Cells(6, "h") = "Date"
        wrksheet.Cells(6, "i") = "WELDER"
        wrksheet.Cells(6, "k") = "Rod"
        wrksheet.Cells(6, "l") = "Electr."
        wrksheet.Cells(6, "m") = "Insp. Visual "
        wrksheet.Cells(6, "n") = "NT Reinf."
        wrksheet.Cells(6, "o") = "P.M."
        wrksheet.Cells(6, "p") = "LP raiz"
        wrksheet.Cells(6, "q") = "Ferrita"
        wrksheet.Cells(6, "r") = "T.T."
        wrksheet.Cells(6, "s") = "Rx Att"
        wrksheet.Cells(6, "t") = "Rx 1ª Rep."
        wrksheet.Cells(6, "u") = "Rx 2ª Rep."

        wrksheet.Cells(7, "a") = "Spool"
        wrksheet.Cells(7, "b") = "Nº"
        wrksheet.Cells(7, "c") = "Ø/Type "
        wrksheet.Cells(7, "d") = "Sch/Rat"
        wrksheet.Cells(7, "g") = "Nº Head 2"
        wrksheet.Cells(7, "i") = "Weld 1"
        wrksheet.Cells(7, "j") = "Weld 2"
        wrksheet.Cells(7, "k") = "Head Rod"
        wrksheet.Cells(7, "l") = "Head E"
        wrksheet.Cells(7, "o") = "U.S."
        wrksheet.Cells(7, "p") = "LP final"
        wrksheet.Cells(7, "q") = "IPM"
        wrksheet.Cells(7, "r") = "H.B."
        wrksheet.Cells(7, "s") = "Rx Dtt"

        ' Finds the logo's corner from A1: half the cell's width and height minus fixed offsets of
        ' 170 and 127.5 points, clamped to at least 1. Row 1 is 27 points high, so topOffset is 0
        ' + 13.5 - 127.5, below 1, and becomes 1. With a column width of, say, 48 points,
        ' leftOffset is 24 - 170 = -146 and also becomes 1. The picture then lands at 26, 6.
        With wrksheet.Cells(1, 1)
            anchoCelda = (.Offset(0, 1).Left - .Left)
            leftOffset = .Left + (anchoCelda / 2) - 170
            If leftOffset < 1 Then leftOffset = 1
            altoCelda = (.Offset(1, 0).Top - .Top)
            topOffset = .Top + (altoCelda / 2) - 127.5
            If topOffset < 1 Then topOffset = 1
        End With

        ' The logo resource is written to a PNG in Documents so that AddPicture can read it from a
        ' path.
        My.Resources.logo_solvirel1.Save(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\logo-solvirel.png", System.Drawing.Imaging.ImageFormat.Png)
        ' LinkToFile is false and SaveWithDocument is true, so the picture is embedded at 70 by 35
        ' points and the PNG can be deleted on the next line without breaking it.
        wrksheet.Shapes.AddPicture(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\logo-solvirel.png", MsoTriState.msoFalse, MsoTriState.msoTrue, leftOffset + 25, topOffset + 5, 70, 35)
        File.Delete(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\logo-solvirel.png")

        ' Records start at row 8, right below the header. Each record takes rows fil and fil + 1,
        ' following the same upper and lower split as header rows 6 and 7.
        Dim fil As Integer = 8
        For Each row1 In tbl.Rows
            wrksheet.Cells(fil, "a") = row1("zona_trabajo")
            wrksheet.Cells(fil, "b") = row1("cod_union")
            wrksheet.Cells(fil, "c") = row1("diametro_u")
            If Not IsDBNull(row1("schedule")) Then wrksheet.Cells(fil, "d") = IIf(row1("schedule").contains("#"), "", row1("schedule"))
            wrksheet.Cells(fil, "e") = row1("procedimiento")
            wrksheet.Cells(fil, "f") = row1("material")
            wrksheet.Cells(fil, "g") = row1("colada1")
            wrksheet.Cells(fil, "h") = row1("fecha_soldado")
            wrksheet.Cells(fil, "i") = row1("SOLDADOR_1")
            wrksheet.Cells(fil, "j") = row1("SOLDADOR_2")
            wrksheet.Cells(fil, "m") = row1("VISUAL")
            wrksheet.Cells(fil, "o") = row1("INFORME_PM")
            wrksheet.Cells(fil, "p") = row1("INFORME_LP_RAIZ")
            wrksheet.Cells(fil, "r") = row1("INFORME_TT")
            wrksheet.Cells(fil, "s") = row1("INFORME_RXATT")
            wrksheet.Cells(fil, "t") = row1("INFORME_RXATT_R")
            wrksheet.Cells(fil, "u") = row1("INFORME_RXATT_RR")

            wrksheet.Cells(fil + 1, "a") = row1("spool")
            wrksheet.Cells(fil + 1, "c") = row1("tipo_union")
            If Not IsDBNull(row1("schedule")) Then wrksheet.Cells(fil + 1, "d") = IIf(row1("schedule").contains("#"), row1("schedule"), "")
            wrksheet.Cells(fil + 1, "g") = row1("colada2")
            wrksheet.Cells(fil + 1, "o") = row1("INFORME_US")
            wrksheet.Cells(fil + 1, "p") = row1("INFORME_LP_FINAL")
            wrksheet.Cells(fil + 1, "q") = row1("INFORME_IPM")
            wrksheet.Cells(fil + 1, "r") = row1("INFORME_DUREZAS")
            wrksheet.Cells(fil + 1, "s") = row1("INFORME_RXDTT")
            wrksheet.Cells(fil + 1, "t") = row1("INFORME_RXDTT_R")
            wrksheet.Cells(fil + 1, "u") = row1("INFORME_RXDTT_RR")

            ' The single-value columns E, F, H, I, J, M and N are merged across the record's two
            ' rows, mirroring the header merges.
            celdas2 = wrksheet.Range(wrksheet.Cells(fil, "e"), wrksheet.Cells(fil + 1, "e"))
            celdas2.Cells.MergeCells = True
            celdas2 = wrksheet.Range(wrksheet.Cells(fil, "f"), wrksheet.Cells(fil + 1, "f"))
            celdas2.Cells.MergeCells = True
            celdas2 = wrksheet.Range(wrksheet.Cells(fil, "h"), wrksheet.Cells(fil + 1, "h"))
            celdas2.Cells.MergeCells = True
            celdas2 = wrksheet.Range(wrksheet.Cells(fil, "i"), wrksheet.Cells(fil + 1, "i"))
            celdas2.Cells.MergeCells = True
            celdas2 = wrksheet.Range(wrksheet.Cells(fil, "j"), wrksheet.Cells(fil + 1, "j"))
            celdas2.Cells.MergeCells = True
            celdas2 = wrksheet.Range(wrksheet.Cells(fil, "m"), wrksheet.Cells(fil + 1, "m"))
            celdas2.Cells.MergeCells = True
            celdas2 = wrksheet.Range(wrksheet.Cells(fil, "n"), wrksheet.Cells(fil + 1, "n"))
            celdas2.Cells.MergeCells = True
            celdas2 = wrksheet.Range(wrksheet.Cells(fil, "a"), wrksheet.Cells(fil + 1, "u"))
            celdas2.Cells.WrapText = True 'IMPORTANTE

            ' The whole pair gets plain size-11 text and inner borders. The thin outline then
            ' boxes each record as one unit.
            celdas2.Cells.Font.Bold = False
            celdas2.Cells.Font.Size = 11
            With celdas2.Borders
                .LineStyle = Excel.XlLineStyle.xlContinuous
                .Weight = 1
            End With
            celdas2.BorderAround2(LineStyle:=Excel.XlLineStyle.xlContinuous, Weight:=Excel.XlBorderWeight.xlThin, ColorIndex:=Excel.XlColorIndex.xlColorIndexAutomatic)

            ' Column B is styled after the whole-pair reset above; running it earlier would let
            ' that reset undo the bold and the size 14.
            celdas2 = wrksheet.Range(wrksheet.Cells(fil, "b"), wrksheet.Cells(fil + 1, "b"))
            celdas2.Cells.MergeCells = True
            celdas2.Cells.Font.Bold = True
            celdas2.Cells.Font.Size = 14
            ' The report references in O to U drop to size 6, which also has to come after the
            ' size-11 reset.
            celdas2 = wrksheet.Range(wrksheet.Cells(fil, "o"), wrksheet.Cells(fil + 1, "u"))
            celdas2.Cells.Font.Size = 6

            ' Each record advances two rows; with no records fil stays at 8.
            fil = fil + 2
        Next

        ' Leaves one blank row before the signature block. With 3 records the loop ends at fil =
        ' 14, so the block takes rows 15 to 17.
        fil = fil + 1

        ' Fill, bold and borders go on the whole three-row block before it is merged into its
        ' parts.
        celdas2 = wrksheet.Range(wrksheet.Cells(fil, "a"), wrksheet.Cells(fil + 2, "u"))

        celdas2.Interior.Color = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.AliceBlue)
        celdas2.Cells.Font.Bold = True
        With celdas2.Borders
            .LineStyle = Excel.XlLineStyle.xlContinuous
        End With

        'primera fila
        celdas2 = wrksheet.Range(wrksheet.Cells(fil, "a"), wrksheet.Cells(fil, "f"))
        celdas2.Cells.MergeCells = True

        celdas2 = wrksheet.Range(wrksheet.Cells(fil, "g"), wrksheet.Cells(fil, "l"))
        celdas2.Cells.MergeCells = True

        celdas2 = wrksheet.Range(wrksheet.Cells(fil, "m"), wrksheet.Cells(fil, "q"))
        celdas2.Cells.MergeCells = True

        celdas2 = wrksheet.Range(wrksheet.Cells(fil, "r"), wrksheet.Cells(fil, "u"))
        celdas2.Cells.MergeCells = True

        ' The notes area spans A:F over both lower rows. The three signature columns are merged
        ' row by row, so "VºBº" and "Fecha:" each get their own cell.
        celdas2 = wrksheet.Range(wrksheet.Cells(fil + 1, "a"), wrksheet.Cells(fil + 2, "f"))
        celdas2.Cells.MergeCells = True

        celdas2 = wrksheet.Range(wrksheet.Cells(fil + 1, "g"), wrksheet.Cells(fil + 1, "l"))
        celdas2.Cells.MergeCells = True

        celdas2 = wrksheet.Range(wrksheet.Cells(fil + 1, "m"), wrksheet.Cells(fil + 1, "q"))
        celdas2.Cells.MergeCells = True

        celdas2 = wrksheet.Range(wrksheet.Cells(fil + 1, "r"), wrksheet.Cells(fil + 1, "u"))
        celdas2.Cells.MergeCells = True

        celdas2 = wrksheet.Range(wrksheet.Cells(fil + 2, "g"), wrksheet.Cells(fil + 2, "l"))
        celdas2.Cells.MergeCells = True

        celdas2 = wrksheet.Range(wrksheet.Cells(fil + 2, "m"), wrksheet.Cells(fil + 2, "q"))
        celdas2.Cells.MergeCells = True

        celdas2 = wrksheet.Range(wrksheet.Cells(fil + 2, "r"), wrksheet.Cells(fil + 2, "u"))
        celdas2.Cells.MergeCells = True

        ' The two lower footer rows become 50 points high and top-left aligned, which leaves
        ' writing space under each label.
        For i As Integer = fil + 1 To fil + 2
            With wrksheet.Rows(i, Type.Missing)
                .RowHeight = 50
                .HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                .VerticalAlignment = Excel.XlVAlign.xlVAlignTop
            End With
        Next

        wrksheet.Cells(fil, "a") = "Notes"
        wrksheet.Cells(fil, "g") = "PRODUCCION/QC"
        wrksheet.Cells(fil, "m") = "CLIENTE"
        wrksheet.Cells(fil, "r") = "APROVED by"

        wrksheet.Cells(fil + 1, "g") = "VºBº"
        wrksheet.Cells(fil + 1, "m") = "VºBº"
        wrksheet.Cells(fil + 1, "r") = "VºBº"

        wrksheet.Cells(fil + 2, "g") = "Fecha:"
        wrksheet.Cells(fil + 2, "m") = "Fecha:"
        wrksheet.Cells(fil + 2, "r") = "Fecha:"
        ' Builds Documents\Welding Book- Bilingue_reducido_<name>.xlsx, with "/" turned into "_"
        ' and double quotes dropped, since Windows file names allow neither. For example,
        ' ISO-12/3" becomes ...reducido_ISO-12_3.xlsx.
        Dim path_archivo As String = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\Welding Book- Bilingue_reducido_" & nombre_archivo.Replace("/", "_").Replace("""", "") & ".xlsx"
        wrkbook.SaveAs(path_archivo)
        Finally
            ' Close(False) discards pending changes without a prompt. After a successful run the
            ' file is already saved; after an earlier failure nothing is written. Quit then ends
            ' the Excel instance started above.
            If wrkbook IsNot Nothing Then wrkbook.Close(False)
            App.Quit()
        End Try
    End Sub

End Class
