Imports Excel = Microsoft.Office.Interop.Excel
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Threading
Imports MySqlConnector
Imports DataGridViewAutoFilter
Imports NorlaLor.DatosRegistro

Partial Public Class Exportar

    ''' <summary>
    ''' Builds a spreadsheet with one row per union matched by the filter, in a copy of the embedded
    ''' template, then copies row formatting down and saves the copy into a folder the user picks.
    ''' Filtro_Iso_Circuito_linea_Spool is joined into the WHERE clause as SQL text after
    ''' "u.fecha_eliminar IS NULL AND", so it must be a complete boolean condition.
    ''' </summary>
    Public Sub imprimirHuelva(Filtro_Iso_Circuito_linea_Spool As String, nombre_archivo As String, cod_isometrico As String)
        Dim c As New Conexion
        Dim ExcelApp As Excel.Application = Nothing
        Dim ExcelApps As Excel.Workbooks = Nothing
        Dim ExcelLibro As Excel.Workbook = Nothing
        Dim ExcelHoja As Excel.Worksheet = Nothing
        Dim ExcelHoja2 As Excel.Worksheet = Nothing
        Dim Rango As Excel.Range = Nothing
        ExcelApp = New Excel.Application
        ExcelApp.Visible = True
        ' With alerts off, SaveAs replaces a file of the same name in the chosen folder without
        ' prompting.
        ExcelApp.DisplayAlerts = False

        ExcelApps = ExcelApp.Workbooks

        ' The template is a project resource held as bytes. It is written to
        ' c:\temporal\test1.xlsx and Excel opens that copy, so the resource itself is never
        ' changed. WriteAllBytes replaces any file left at that path.
        Dim ifgno2 = My.Resources.WMappPlantilla_Rev2Huelva1
        Dim archivo22 = "c:\temporal\test1.xlsx"
        ' WriteAllBytes does not create folders, so C:\temporal has to exist before the write.
        If Not Directory.Exists("C:\temporal") Then
            Directory.CreateDirectory("C:\temporal")
        End If
        System.IO.File.WriteAllBytes(archivo22, ifgno2)

        ExcelLibro = ExcelApps.Open(archivo22)


        If c.isOpen = False Then
            c.abrirConexion()
        End If


        ' GROUP BY u.id_union gives one row per union. Each GROUP_CONCAT(DISTINCT IF(cond, value,
        ' '')) with an empty separator turns test rows into columns: rows that fail the condition
        ' add '', so only matching values remain, joined with nothing between them. orden1 is the
        ' sort key. "12.3" gives "12", "7" gives 7, and "A5" converts to 0 and starts with a
        ' non-digit, so it becomes "1000_A5". Cast to an integer, that sorts as 1000, after codes
        ' numbered below it. Ties are then ordered by circuit and isometric.
        Dim sql3 As String = "SELECT
    a.asunto as proyecto,
    '' as ejecutante,
	ud.unidad,
    m.modulo as area,
    CONCAT( d.diametro_pulgadas, '''') AS diametro,
    sv.servicio,
	l.linea,
	i.cod_isometrico,
	h.hoja,
	r.revision_texto,
	'' as especif_tub,
    sp.spool,
    '' as sec_ejec,
    CONCAT(u.cod_union, if(crp.cod_repeticion IS NULL, '', crp.cod_repeticion)) AS cod_union,
    CONCAT( du.diametro_pulgadas, '''') AS diametro_union,
	IFNULL(s.`schedule`, '') AS `schedule`,
	IFNULL(rt.rating_formato, '') AS rating,
	mt.material,
    '' as tipo_conexion_union,
    tu.tipo_union,
	wps.procedimiento,
    sd.cod_soldador AS SOLDADOR_1,
	z.zona_trabajo,
	p.fecha_soldado,
	c.numero_circuito,
	ct.categoria,
	c.presion,
	'' as tipo_aisl,
    '' as esp_aisl,
    '' as observaciones,
    '' as campo_res,
    '' AS REQ_espesoresUS,
    '' AS informe_espesoresUS,
    u.Pieza1,
	c1.colada AS colada1,
    u.Pieza2,
	c2.colada AS colada2,
    '' as descripcion_materialesaporte,
    c3.colada AS colada_m_aporte,
    '' as descripcion_materialesaporte2,
    '' AS colada_m_aporte2,
    IF(ISNULL(u.id_union_critica), 'N','S') as union_critica,
    '' as N_union_ing,
    u.id_union_critica as proced_apriete,
    '' as informe_uc,
    GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 16, IFNULL(inf.informe,''),'') SEPARATOR '') AS VISUAL_antes,
    GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 16, IFNULL(inf.informe,''),'') SEPARATOR '') AS VISUAL_despues,
    GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 16, IFNULL(inf.informe,''),'') SEPARATOR '') AS VISUAL_informe,
    GROUP_CONCAT(DISTINCT IF( dr.id_tipo_ensayo = 5, IFNULL('X',''), '') SEPARATOR '') AS REQ_TT,
    GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 5, IFNULL(re.fecha_ensayo,''), '') SEPARATOR '') AS FECHA_TT,
    GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 5, IFNULL(inf.informe,''), '') SEPARATOR '') AS INFORME_TT,
    GROUP_CONCAT(DISTINCT IF( dr.id_tipo_ensayo = 18, IFNULL('X',''), '') SEPARATOR '') AS _REQ_LP_RAIZ,
    GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 18, IFNULL(re.fecha_ensayo,''), '') SEPARATOR '') AS FECHA_LP_RAIZ,
    GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 18, IFNULL(inf.informe,''), '') SEPARATOR '') AS INFORME_LP_RAIZ,
    GROUP_CONCAT(DISTINCT IF( dr.id_tipo_ensayo = 2, IFNULL('X',''), '') SEPARATOR '') AS _REQ_LP_FINAL,
    GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 2, IFNULL(re.fecha_ensayo,''), '') SEPARATOR '') AS FECHA_LP_FINAL,
    GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 2, IFNULL(inf.informe,''), '') SEPARATOR '') AS INFORME_LP_FINAL,
    GROUP_CONCAT(DISTINCT IF( dr.id_tipo_ensayo = 1 AND ISNULL(cr.id_revision_realizacion), IFNULL('X',''), '') SEPARATOR '') AS REQ_RXATT,
    GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 1 AND ISNULL(cr.id_revision_realizacion), IFNULL(re.fecha_ensayo,''), '') SEPARATOR '') AS FECHA_RXATT,
    GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 1 AND ISNULL(cr.id_revision_realizacion), IFNULL(inf.informe,''), '') SEPARATOR '') AS INFORME_RXATT,
    GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 1 AND cr.id_revision_realizacion=1, IFNULL(re.fecha_ensayo,''), '') SEPARATOR '') AS FECHA_RXATT_R,
    GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 1 AND cr.id_revision_realizacion=1, IFNULL(inf.informe,''), '') SEPARATOR '') AS INFORME_RXATT_R,
    GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 1 AND cr.id_revision_realizacion=2, IFNULL(re.fecha_ensayo,''), '') SEPARATOR '') AS FECHA_RXATT_RR,
    GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 1 AND cr.id_revision_realizacion=2, IFNULL(inf.informe,''), '') SEPARATOR '') AS INFORME_RXATT_RR,
    GROUP_CONCAT(DISTINCT IF( dr.id_tipo_ensayo = 15, IFNULL('X',''), '') SEPARATOR '') AS REQ_RXDTT,
    GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 15, IFNULL(re.fecha_ensayo,''), '') SEPARATOR '') AS FECHA_RXDTT,
    GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 15, IFNULL(inf.informe,''), '')SEPARATOR '') AS INFORME_RXDTT,
    GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 15 AND cr.id_revision_realizacion=1, IFNULL(re.fecha_ensayo,''), '') SEPARATOR '') AS FECHA_RXDTT_R,
    GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 15 AND cr.id_revision_realizacion=1, IFNULL(inf.informe,''), '') SEPARATOR '') AS INFORME_RXDTT_R,
    GROUP_CONCAT(DISTINCT IF( dr.id_tipo_ensayo = 3, IFNULL('X',''), '') SEPARATOR '') AS REQ_US,
    GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 3, IFNULL(re.fecha_ensayo,''), '') SEPARATOR '') AS FECHA_US,
    GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 3, IFNULL(inf.informe,''), '') SEPARATOR '') AS INFORME_US,
    '' AS REQ_US_DTT,
    '' AS FECHA_US_DTT,
    '' AS INFORME_US_DTT,
    GROUP_CONCAT(DISTINCT IF( dr.id_tipo_ensayo = 6, IFNULL('X',''), '') SEPARATOR '') AS REQ_DUREZAS,
    GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 6, IFNULL(re.fecha_ensayo,''), '') SEPARATOR '') AS FECHA_DUREZAS,
    GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 6, IFNULL(inf.informe,''), '') SEPARATOR '') AS INFORME_DUREZAS,
    GROUP_CONCAT(DISTINCT IF( dr.id_tipo_ensayo = 7, IFNULL('X',''), '') SEPARATOR '') AS REQ_IPM,
    GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 7, IFNULL(re.fecha_ensayo,''), '') SEPARATOR '') AS FECHA_IPM,
    GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 7, IFNULL(inf.informe,''), '') SEPARATOR '') AS INFORME_IPM,
    IF(INSTR(u.cod_union, '.')>0, SUBSTRING_INDEX(u.cod_union,'.',1),if(CONVERT(u.cod_union, SIGNED)<> 0,CONVERT(u.cod_union, SIGNED),IF(not LEFT(u.cod_union,1) REGEXP('[0-9]'),CONCAT('1000_',u.cod_union), u.cod_union)))  as orden1
    FROM
	gstpr_iso_union AS u
	LEFT JOIN gstpr_iso_isometricos AS i ON i.id_isometrico = u.id_isometrico and i.fecha_eliminar IS NULL 
	LEFT JOIN asuntos AS a ON a.id_asunto = i.id_asunto
    LEFT JOIN gstpr_iso_revision AS r ON r.id_isometrico = i.id_isometrico
	LEFT JOIN gstpr_iso_schedule AS s ON s.id_schedule = u.id_schedule
	LEFT JOIN gstpr_iso_rating AS rt ON rt.id_rating = u.id_rating
	LEFT JOIN gstpr_iso_spool AS sp ON sp.id_spool = u.spool
	LEFT JOIN gstpr_iso_system AS sy ON sy.id_system = i.id_system
	LEFT JOIN gstpr_iso_modulo AS m ON m.id_modulo = i.id_modulo
	LEFT JOIN gstpr_iso_servicio AS sv ON sv.id_servicio = i.id_servicio
	LEFT JOIN gstpr_iso_categoria AS ct ON ct.id_categoria = i.id_categoria
	LEFT JOIN gstpr_iso_unidad AS ud ON ud.id_unidad = i.id_unidad
	LEFT JOIN gstpr_calidad_circuitos AS c ON c.id_circuito = u.id_circuito
	LEFT JOIN gstpr_iso_linea AS l ON l.id_linea = i.id_linea
	LEFT JOIN gstpr_iso_especificacion AS e ON e.id_especificacion = i.id_especificacion
	LEFT JOIN gstpr_iso_hoja AS h ON h.id_hoja = i.id_hoja
	LEFT JOIN gstpr_iso_material AS mt ON mt.id_material = u.id_material
	LEFT JOIN gstpr_iso_diametros AS d ON d.id_diametro = i.id_diametro
	LEFT JOIN gstpr_iso_diametros AS du ON du.id_diametro = u.id_diametro
	LEFT JOIN gstpr_iso_tipo_union AS tu ON tu.id_tipo_union = u.id_tipo_union
	LEFT JOIN gstpr_iso_zonas_trabajo AS z ON z.id_zona_trabajo = u.id_zona_trabajo
	LEFT JOIN (SELECT * FROM gstpr_iso_produccion GROUP BY id_union) AS p ON p.id_union = u.id_union
	LEFT JOIN gstpr_calidad_wps AS wps ON wps.id_wps = p.id_wps
	LEFT JOIN empleados AS sd ON sd.cod_empleado = p.soldado1
	LEFT JOIN empleados AS sd2 ON sd2.cod_empleado = p.soldado2
	LEFT JOIN gstpr_calidad_coladas AS c1 ON c1.id_colada = p.id_colada1
	LEFT JOIN gstpr_calidad_coladas AS c2 ON c2.id_colada = p.id_colada2
	LEFT JOIN gstpr_calidad_coladas AS c3 ON c3.id_colada = p.material_aporte
	LEFT JOIN gstpr_calidad_resultados_ensayos AS cr ON cr.id_union = u.id_union
	LEFT JOIN gstpr_calidad_datos_remesa AS dr ON dr.id_ensayo_union=cr.id_linea_remesa
	LEFT JOIN gstpr_iso_informe AS inf ON inf.id_informe = cr.id_informe 
	LEFT JOIN gstpr_calidad_remesas AS re ON re.id_remesa=dr.remesa 
	LEFT JOIN gstpr_iso_codigo_repeticion AS crp ON crp.id_cod_repeticion = u.id_cod_repeticion 
	WHERE u.fecha_eliminar IS NULL AND " & Filtro_Iso_Circuito_linea_Spool & " GROUP BY u.id_union ORDER BY CAST(orden1 as INT)ASC, c.id_circuito, i.cod_isometrico"
        Dim da3 As New MySqlDataAdapter(sql3, c.conexion)
        ' tbl is shared by the class, so it is cleared before Fill to stop rows from an earlier
        ' call from piling up.
        tbl.Clear()


        da3.Fill(tbl)


        Dim i, j As Integer
        ' VB upper bounds are inclusive, so the array has one row more than the target range.
        ' Excel writes only the part that fits the range, so the spare row is dropped.
        Dim dtArray3(tbl.Rows.Count, tbl.Columns.Count - 1) As Object
        ' Each cell is copied to dtArray3(row, column), keeping the query's column order so each
        ' value lands under its template column.
        For i = 0 To tbl.Columns.Count - 1
            For j = 0 To tbl.Rows.Count - 1
                dtArray3(j, i) = tbl.Rows(j).ItemArray(i)
            Next
        Next

        Thread.Sleep(7000)

        Dim rango_cabecera3 As String = String.Empty
        ' The result is the end column of the target range, because the data starts in column A.
        rango_cabecera3 = ExcelColName(tbl.Columns.Count)
        ' This runs before the data is written. Column 25 receives numero_circuito, the 25th field
        ' of the query, and the "000" format pads it to three digits, so 7 shows as 007.
        ExcelLibro.Sheets("WMAP BASE").columns(25).NumberFormatLocal = "000"
        ' Data starts at row 11 with one sheet row per result row. For example, 5 result rows give
        ' A11 to row 15.
        Dim columnas3 As String = String.Format("A11:{0}{1}", rango_cabecera3, tbl.Rows.Count + 10)
        ExcelHoja2 = ExcelLibro.Sheets("WMAP BASE")

        ExcelHoja2.Range(columnas3).Value2 = dtArray3


        ' Rows.Count + 10 is the last data row, and the +1 below extends the paste one row
        ' further. With 5 rows this is 15, and formats go to A11:CC16.
        Dim rangeStart3 As Long = CType(tbl.Rows.Count + 1 + 9, Long)
        ' Row 11 of the template carries the formatting. It is copied to the clipboard and pasted
        ' as formats only, so the values just written are kept.
        Dim c1 = ExcelHoja2.Range("A11:CC11")
        c1.Copy()


        Dim c2 As Excel.Range = Nothing

        c2 = ExcelHoja2.Range("A11:CC" & rangeStart3 + 1)
        c2.PasteSpecial(Excel.XlPasteType.xlPasteFormats)

        Dim FBD As New FolderBrowserDialog

        Dim gg As String



        ' The save, the close, quitting Excel and deleting the temporary file happen only when a
        ' folder is confirmed. If the dialog is cancelled, Excel stays open with the unsaved
        ' workbook and c:\temporal\test1.xlsx remains.
        If FBD.ShowDialog() = DialogResult.OK Then

            ' Slashes become underscores and double quotes are removed from the name. For example,
            ' nombre_archivo 12/3" gives WMappPlantilla Rev2Huelva_12_3.xlsx.
            gg = FBD.SelectedPath & "\WMappPlantilla Rev2Huelva_" & nombre_archivo.Replace("/", "_").Replace("""", "") & ".xlsx"

            ExcelLibro.SaveAs(gg)
            ExcelLibro.Close()
            ExcelApp.Quit()
            ' The temporary copy is deleted only after the workbook is closed and Excel has quit.
            System.IO.File.Delete("c:\temporal\test1.xlsx")

        End If

        ' The connection is closed whether or not a folder was chosen.
        c.cerrarConexion()

    End Sub

    ''' <summary>
    ''' Fills the Remesa sheet of the remesa_calidad.xlsx template in the user's Documents folder
    ''' with the lines of one remesa, then saves a copy next to it. The template must already be in
    ''' that folder.
    ''' </summary>
    Public Sub imprimir_remesa(nombre_archivo As String, id_remesa As Integer)
        Dim c As New Conexion
        Dim ExcelApp As Excel.Application = Nothing
        Dim ExcelApps As Excel.Workbooks = Nothing
        Dim ExcelLibro As Excel.Workbook = Nothing
        Dim ExcelHoja As Excel.Worksheet = Nothing
        Dim ExcelHoja2 As Excel.Worksheet = Nothing
        Dim Rango As Excel.Range = Nothing
        Dim ExcelPlantilla As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\remesa_calidad.xlsx"
        ' nombre_archivo and id_asunto_ are joined with "_" and every slash becomes an underscore.
        ' For example, "R/1" with asunto 45 gives remesa_calidad_R_1_45.xlsx.
        Dim ExcelLibroSalida As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\remesa_calidad_" & Replace(nombre_archivo & "_" & id_asunto_, "/", "_") & ".xlsx"
        ExcelApp = New Excel.Application
        ExcelApp.Visible = True
        ExcelApp.DisplayAlerts = False

        ExcelApps = ExcelApp.Workbooks
        ExcelLibro = ExcelApps.Open(ExcelPlantilla)


        If c.isOpen = False Then
            c.abrirConexion()
        End If


        ' The first column, REMESA, is "asunto - remesa". It fills the header cell B1 and is left
        ' out of the grid. Lines with fecha_eliminacion set are excluded.
        Dim sql2 As String = "SELECT
CONCAT(a.asunto, ' - ', r. remesa) AS REMESA,
t.nombre_ensayo AS ENSAYO,
l.laboratorio AS EMPRESA,
c.numero_circuito AS CIRCUITO,
ud.unidad AS UNIDAD,
CONCAT(' ') AS `SDT`,
d.diametro_pulgadas AS DIAMENTRO,
i.cod_isometrico AS ISOMETRICO,
CONCAT(u.cod_union, if(crp.cod_repeticion IS NULL, '', crp.cod_repeticion)) AS `UNION`,
e.cod_soldador AS `SOLDADOR`,
s.`schedule` AS `SCHEDULE`,
tu.tipo_union AS `TIPO DE UNION`,
m.material AS `MATERIAL`,
CONCAT(' ') AS `observaciones`,
CONCAT(' ') AS `inicio fin ventana`,
r.fecha_ensayo AS `FECHA DE ENSAYO`
FROM gstpr_calidad_remesas AS r
LEFT JOIN asuntos AS a ON a.id_asunto=r.id_asunto
LEFT JOIN gstpr_calidad_datos_remesa AS dr ON dr.remesa=r.id_remesa
LEFT JOIN gstpr_iso_union AS u ON u.id_union=dr.id_union
LEFT JOIN gstpr_iso_isometricos AS i ON i.id_isometrico=dr.id_isometrico
LEFT JOIN gstpr_iso_schedule AS s ON s.id_schedule=u.id_schedule
LEFT JOIN gstpr_iso_tipo_union AS tu ON tu.id_tipo_union=u.id_tipo_union
LEFT JOIN gstpr_iso_diametros AS d ON d.id_diametro=u.id_diametro
LEFT JOIN gstpr_iso_unidad AS ud ON ud.id_unidad=i.id_unidad
LEFT JOIN gstpr_calidad_laboratorios AS l ON l.id_laboratorio=r.id_laboratorio
LEFT JOIN gstpr_calidad_tipos_ensayos AS t ON t.id_ensayo=dr.id_tipo_ensayo
LEFT JOIN gstpr_iso_material AS m ON m.id_material=u.id_material
LEFT JOIN gstpr_iso_produccion AS p ON p.id_union=u.id_union
LEFT JOIN empleados AS e ON e.cod_empleado=p.soldado1
LEFT JOIN gstpr_calidad_circuitos as c ON c.id_circuito=u.id_circuito
LEFT JOIN gstpr_iso_codigo_repeticion AS crp ON crp.id_cod_repeticion = u.id_cod_repeticion 
WHERE dr.fecha_eliminacion IS NULL AND r.id_remesa = @id_remesa 
ORDER BY i.cod_isometrico, t.nombre_ensayo, u.cod_union"


        Dim da2 As New MySqlDataAdapter(sql2, c.conexion)
        da2.SelectCommand.Parameters.AddWithValue("@id_remesa", id_remesa)
        ' tbl3 is shared by the class, so it is cleared to keep rows from earlier calls out of
        ' this report.
        tbl3.Clear()

        da2.Fill(tbl3)
        ' The connection closes as soon as Fill returns, because everything after this works only
        ' on tbl3.
        c.cerrarConexion()

        Dim i, j As Integer
        Dim dtArray2(tbl3.Rows.Count, tbl3.Columns.Count - 1) As Object
        ' The loop starts at 1, so REMESA is skipped and every other column moves one place left.
        ' With 16 columns, ENSAYO lands in A and FECHA DE ENSAYO in O, while the array's last
        ' column stays empty and writes a blank P.
        For i = 1 To tbl3.Columns.Count - 1
            For j = 0 To tbl3.Rows.Count - 1
                dtArray2(j, (i - 1)) = tbl3.Rows(j).ItemArray(i)
            Next
        Next


        Dim rango_cabecera2 As String = String.Empty
        rango_cabecera2 = ExcelColName(tbl3.Columns.Count)
        ' This reads the first result row, so a remesa with no lines throws here before anything
        ' is saved.
        Dim Carpeta_cabecera As String = CStr(tbl3.Rows(0)("REMESA"))
        ' Data starts at row 7. For example, 3 rows fill A7 to row 9.
        Dim columnas2 As String = String.Format("A7:{0}{1}", rango_cabecera2, tbl3.Rows.Count + 6)
        ExcelHoja2 = ExcelLibro.Sheets("Remesa")
        ExcelHoja2.Range(columnas2).Value2 = dtArray2
        ExcelHoja2.Range("B1").Value2 = Carpeta_cabecera
        ' DisplayAlerts was turned off when Excel started, so an existing output file with this
        ' name is overwritten without a prompt.
        ExcelLibro.SaveAs(ExcelLibroSalida)
        ExcelLibro.Close()
        ExcelApp.Quit()
    End Sub
End Class
