Imports System.Data.OleDb
Imports System.Runtime
Imports System.Runtime.InteropServices
Imports Microsoft.Win32.SafeHandles

Imports xls = Microsoft.Office.Interop.Excel
Imports System.IO
Imports MySqlConnector
Imports System.Threading


Partial Public Class Exportar
    ''' <summary>
    ''' Builds a welding book export for one job (asunto). A single MySQL query returns one row per
    ''' weld joint, with its production data and, for each test type, the required mark, test dates,
    ''' report numbers and plate counts. In normal mode imprimir writes that table into an Excel
    ''' template embedded as a resource, using Office interop, and saves it in a folder the user
    ''' picks. In reduced mode the query gets extra columns and the work is handed to
    ''' imprimir_isometrico_resumido. The result is kept in the shared field tbl, which each call
    ''' clears and refills. The Conexion is opened if needed before the query and closed at the end.
    ''' </summary>
    Private tbl As New DataTable
    Private tbl1 As New DataTable
    Private tbl2 As New DataTable
    Private tbl3 As New DataTable
    Private tbl4 As New DataTable
    Private tbl4_1 As New DataTable
    Private tbl4_2 As New DataTable
    Private tbl4_3 As New DataTable
    Private tbl5 As New DataTable
    Private tbl6 As New DataTable
    Private tbl7 As New DataTable
    Private tbl8 As New DataTable
    Private tbl9 As New DataTable
    Private tbl10 As New DataTable
    Private tbl11 As New DataTable
    Private tabla01 As New DataTable
    Private tabla02 As New DataTable
    Private TodosNotSinCertificacion As New DataTable
    Private TodosN_CertificacionesAsunto As New DataTable
    Private ot_parte_presencia As New ArrayList
    Private empresa, supervisor As String
    Private id_supervisor, id_contrato, parte_supervisor As Integer
    Private xlsApp1 As xls.Application = Nothing
    Private xlsWorkBooks1 As xls.Workbooks = Nothing
    Private xlsWB1 As xls.Workbook = Nothing
    ''' <summary>
    ''' Set once by the constructor from its string arguments.
    ''' </summary>
    Public id_asunto_, id_cliente_ As Integer
    Public _auth_id As String
    Private nombre_parte_B As String = Nothing

    ''' <summary>
    ''' Converts asunto and id_cliente with CInt, so a non-numeric string throws
    ''' InvalidCastException and a value too large for Integer throws OverflowException, and no
    ''' instance is created. _auth_id is stored unchanged.
    ''' </summary>
    Public Sub New(ByVal asunto As String, ByVal _auth_id As String, ByVal id_cliente As String)
        id_asunto_ = CInt(asunto)
        Me._auth_id = _auth_id
        id_cliente_ = CInt(id_cliente)
    End Sub


    ''' <summary>
    ''' Normal_Reducido = 0 selects the full template export and any other value selects the reduced
    ''' one. Filtro_Iso_Circuito_linea_Spool is appended after AND in the WHERE clause, so it must
    ''' be a complete SQL condition over the query's aliases (u, i, c, l, sp and so on).
    ''' nombre_archivo becomes part of the output file name, and cod_isometrico is passed on only on
    ''' the reduced path.
    ''' </summary>
    Sub imprimir(ByVal Normal_Reducido As Integer, Filtro_Iso_Circuito_linea_Spool As String, nombre_archivo As String, cod_isometrico As String)
        Dim cn As New Conexion
        Dim misql As String

        Dim xlsApp As xls.Application = Nothing
        Dim xlsWorkBooks As xls.Workbooks = Nothing
        Dim xlsWB As xls.Workbook = Nothing
        Dim xlsWS0 As xls.Worksheet = Nothing
        Dim xlsWS As xls.Worksheet = Nothing
        Dim xlsRng As xls.Range = Nothing
        Dim filename As String

        If Normal_Reducido = 0 Then
            'NORMAL

            xlsApp = New xls.Application
            ' Excel is shown to the user, and with DisplayAlerts off the later SaveAs overwrites
            ' an existing file without asking.
            xlsApp.Visible = True
            xlsApp.DisplayAlerts = False
            xlsWorkBooks = xlsApp.Workbooks

            ' The template bytes come from an embedded resource. They are written to a fixed
            ' scratch path, replacing any earlier copy because append is False, and the workbook
            ' is opened from that file.
            Dim myBytes As Byte() = My.Resources.Welding_Book__Bilingue1
            If Not System.IO.Directory.Exists("C:\temporal") Then
                System.IO.Directory.CreateDirectory("C:\temporal")
            End If
            My.Computer.FileSystem.WriteAllBytes("C:\temporal\test.xlsx", myBytes, False)
            xlsWB = xlsWorkBooks.Open("C:\temporal\test.xlsx")

            ' Empty in normal mode, so the column list runs straight from SECTOR_RXDTT_R to
            ' REQ_DUREZAS.
            misql = ""
        Else
            'RESUMIDO
            filename = String.Concat(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "\Welding Book- Bilingue_reducido_", nombre_archivo.Replace("/", "_").Replace("""", ""), ".xlsx")
            ' Adds seven extra columns for test id 15 with id_revision_realizacion = 2, spliced in
            ' just before REQ_DUREZAS; the trailing comma is needed because more columns follow.
            ' The reduced result therefore has seven more columns than the normal one, and every
            ' later column sits seven places further right.
            misql = "GROUP_CONCAT(DISTINCT IF( dr.id_tipo_ensayo = 15 AND cr.id_revision_realizacion=2, IFNULL('X',''), '') SEPARATOR '') AS REQ_RXDTT_RR,
GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 15 AND cr.id_revision_realizacion=2, IFNULL(re.fecha_ensayo,''), '') SEPARATOR '') AS FECHA_RXDTT_RR,
GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 15 AND cr.id_revision_realizacion=2, IFNULL(inf.informe,''), '') SEPARATOR '') AS INFORME_RXDTT_RR,
FORMAT(SUM(IF( cr.id_ensayo = 15 AND cr.id_revision_realizacion=2, IF ( cr.Resultado = 1, cr.placas, 0 ),'')),'N','es-ES') AS PLACAS_A_RXDTT_RR,
FORMAT(SUM(IF( cr.id_ensayo = 15 AND cr.id_revision_realizacion=2, IF ( cr.Resultado = 0, cr.placas, 0 ),'')),'N','es-ES') AS PLACAS_R_RXDTT_RR,
FORMAT(SUM(IF( cr.id_ensayo = 15 AND cr.id_revision_realizacion=2, IF ( cr.Resultado = 2, cr.placas, 0 ),'')),'N','es-ES') AS PLACAS_RF_RXDTT_RR,
GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 15 AND cr.id_revision_realizacion=2, IF ( cr.Resultado <> 1, cr.Sector, ''), '') SEPARATOR '') AS SECTOR_RXDTT_RR,"
        End If
        ' Opens the shared connection only if it is not already open; cerrarConexion at the end
        ' closes it whether or not it was opened here.
        If Not cn.isOpen() Then cn.abrirConexion()


        ' Each union is joined to every matching test result (cr), remesa line (dr), report and
        ' remesa, so one union spans many rows; GROUP BY u.id_union folds them back into one. Per
        ' test id, REQ_ gives 'X' when a matching remesa line exists, FECHA_ and INFORME_ join the
        ' distinct dates and report numbers, and PLACAS_ sums plates by Resultado (1 into A, 0
        ' into R, 2 into RF) in es-ES number format. Constant '' columns keep the template's
        ' column positions. The production subquery keeps one row per union.
        Dim str_imprimir As String = "SELECT
    a.asunto,
    '' as orden_trabajo,
	ud.unidad,
	c.numero_circuito,
	ct.categoria,
	c.presion,
	i.cod_isometrico,
	l.linea AS linea_iso,
	sy.system,
	CONCAT( d.diametro_pulgadas, '''') AS diametro,
	sv.servicio,
	l.linea,
	h.hoja,
	r.revision_texto,
	e.especificacion,
	mt.material,
    '' as material2,
	sp.spool,
	CONCAT(u.cod_union, if(crp.cod_repeticion IS NULL, '', crp.cod_repeticion)) AS cod_union,
	tu.tipo_union,
	CONCAT( du.diametro_pulgadas, '''') AS diametro_u,
	IFNULL(s.`schedule`, rt.rating_formato) AS `schedule`,
	z.zona_trabajo,
	u.tie_in As tie_in,
	wps.procedimiento,
	p.fecha_armado,
    p.armado1,
	p.fecha_soldado,
	sd.cod_soldador AS SOLDADOR_1,
	sd2.cod_soldador AS SOLDADOR_2,
    '' as soldador1_BP,
    '' as soldador2_BP,
    u.Pieza1,
	c1.colada AS colada1,
    u.Pieza2,
	c2.colada AS colada2,
    '' as descripcion_materialesaporte,
	c3.colada AS material_aporte,
GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 16, IFNULL(inf.informe,''),'') SEPARATOR '') AS VISUAL,
GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 16, IFNULL(re.fecha_ensayo,''), '') SEPARATOR '') AS FECHA_VISUAL,
GROUP_CONCAT(DISTINCT IF( dr.id_tipo_ensayo = 17, IFNULL('X',''), '') SEPARATOR '') AS REQ_LP_BISEL,
GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 17, IFNULL(re.fecha_ensayo,''), '') SEPARATOR '') AS FECHA_LP_BISEL,
GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 17, IFNULL(inf.informe,''), '') SEPARATOR '') AS INFORME_LP_BISEL,
'' as placas_req,
'' as placas_a_na,
GROUP_CONCAT(DISTINCT IF(dr.id_tipo_ensayo = 1 AND ISNULL(dr.fecha_eliminacion) and dr.requerida = 1, 'X', '') SEPARATOR '') AS REQ_RXATT,
GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 1 AND ISNULL(cr.id_revision_realizacion), IFNULL(re.fecha_ensayo,''), '') SEPARATOR '') AS FECHA_RXATT,
GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 1 AND ISNULL(cr.id_revision_realizacion), IFNULL(inf.informe,''), '') SEPARATOR '') AS INFORME_RXATT,
FORMAT(SUM(IF( cr.id_ensayo = 1 AND ISNULL(cr.id_revision_realizacion), IF (cr.Resultado = 1, cr.placas, 0), '')),'N','es-ES') AS PLACAS_A_RXATT,
FORMAT(SUM(IF( cr.id_ensayo = 1 AND ISNULL(cr.id_revision_realizacion), IF (cr.Resultado = 0, cr.placas, 0), '')),'N','es-ES') AS PLACAS_R_RXATT,
FORMAT(SUM(IF( cr.id_ensayo = 1 AND ISNULL(cr.id_revision_realizacion), IF (cr.Resultado = 2, cr.placas, 0), '')),'N','es-ES') AS PLACAS_RF_RXATT,
GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 1, IF ( cr.Resultado <> 1, cr.Sector, ''), '') SEPARATOR '') AS SECTOR_RXATT,
GROUP_CONCAT(DISTINCT IF( dr.id_tipo_ensayo = 1 AND cr.id_revision_realizacion=1, IFNULL('X',''), '') SEPARATOR '') AS REQ_RXATT_R,
GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 1 AND cr.id_revision_realizacion=1, IFNULL(re.fecha_ensayo,''), '') SEPARATOR '') AS FECHA_RXATT_R,
GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 1 AND cr.id_revision_realizacion=1, IFNULL(inf.informe,''), '') SEPARATOR '') AS INFORME_RXATT_R,
FORMAT(SUM(IF( cr.id_ensayo = 1 AND cr.id_revision_realizacion=1, IF ( cr.Resultado = 1, cr.placas, 0 ), '')),'N','es-ES') AS PLACAS_A_RXATT_R,
FORMAT(SUM(IF( cr.id_ensayo = 1 AND cr.id_revision_realizacion=1, IF ( cr.Resultado = 0, cr.placas, 0 ), '')),'N','es-ES') AS PLACAS_R_RXATT_R,
FORMAT(SUM(IF( cr.id_ensayo = 1 AND cr.id_revision_realizacion=1, IF ( cr.Resultado = 2, cr.placas, 0 ), '')),'N','es-ES') AS PLACAS_RF_RXATT_R,
GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 1 AND cr.id_revision_realizacion=1, IF ( cr.Resultado <> 1, cr.Sector, ''), '') SEPARATOR '') AS SECTOR_RXATT_R,
GROUP_CONCAT(DISTINCT IF( dr.id_tipo_ensayo = 1 AND cr.id_revision_realizacion=2, IFNULL('X',''), '') SEPARATOR '') AS REQ_RXATT_RR,
GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 1 AND cr.id_revision_realizacion=2, IFNULL(re.fecha_ensayo,''), '') SEPARATOR '') AS FECHA_RXATT_RR,
GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 1 AND cr.id_revision_realizacion=2, IFNULL(inf.informe,''), '') SEPARATOR '') AS INFORME_RXATT_RR,
FORMAT(SUM(IF( cr.id_ensayo = 1 AND cr.id_revision_realizacion=2, IF ( cr.Resultado = 1, cr.placas, 0 ),'')),'N','es-ES') AS PLACAS_A_RXATT_RR,
FORMAT(SUM(IF( cr.id_ensayo = 1 AND cr.id_revision_realizacion=2, IF ( cr.Resultado = 0, cr.placas, 0 ),'')),'N','es-ES') AS PLACAS_R_RXATT_RR,
FORMAT(SUM(IF( cr.id_ensayo = 1 AND cr.id_revision_realizacion=2, IF ( cr.Resultado = 2, cr.placas, 0 ),'')),'N','es-ES') AS PLACAS_RF_RXATT_RR,
GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 1 AND cr.id_revision_realizacion=2, IF ( cr.Resultado <> 1, cr.Sector, ''), '') SEPARATOR '') AS SECTOR_RXATT_RR,
GROUP_CONCAT(DISTINCT IF( dr.id_tipo_ensayo = 5, IFNULL('X',''), '') SEPARATOR '') AS REQ_TT,
GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 5, IFNULL(re.fecha_ensayo,''), '') SEPARATOR '') AS FECHA_TT,
GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 5, IFNULL(inf.informe,''), '') SEPARATOR '') AS INFORME_TT,
GROUP_CONCAT(DISTINCT IF( dr.id_tipo_ensayo = 15, IFNULL('X',''), '') SEPARATOR '') AS REQ_RXDTT,
GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 15, IFNULL(re.fecha_ensayo,''), '') SEPARATOR '') AS FECHA_RXDTT,
GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 15, IFNULL(inf.informe,''), '')SEPARATOR '') AS INFORME_RXDTT,
FORMAT(SUM(IF( cr.id_ensayo = 15, IF ( cr.Resultado = 1, cr.placas, 0 ),'')),'N','es-ES') AS PLACAS_A_RXDTT,
FORMAT(SUM(IF( cr.id_ensayo = 15, IF ( cr.Resultado = 0, cr.placas, 0 ),'')),'N','es-ES') AS PLACAS_R_RXDTT,
FORMAT(SUM(IF( cr.id_ensayo = 15, IF ( cr.Resultado = 2, cr.placas, 0 ),'')),'N','es-ES') AS PLACAS_RF_RXDTT,
GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 15, IF ( cr.Resultado <> 1, cr.Sector, ''), '') SEPARATOR '') AS SECTOR_RXDTT, 
GROUP_CONCAT(DISTINCT IF( dr.id_tipo_ensayo = 15 AND cr.id_revision_realizacion=1, IFNULL('X',''), '') SEPARATOR '') AS REQ_RXDTT_R,
GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 15 AND cr.id_revision_realizacion=1, IFNULL(re.fecha_ensayo,''), '') SEPARATOR '') AS FECHA_RXDTT_R,
GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 15 AND cr.id_revision_realizacion=1, IFNULL(inf.informe,''), '') SEPARATOR '') AS INFORME_RXDTT_R,
FORMAT(SUM(IF( cr.id_ensayo = 15 AND cr.id_revision_realizacion=1, IF ( cr.Resultado = 1, cr.placas, 0 ), '')),'N','es-ES') AS PLACAS_A_RXDTT_R,
FORMAT(SUM(IF( cr.id_ensayo = 15 AND cr.id_revision_realizacion=1, IF ( cr.Resultado = 0, cr.placas, 0 ), '')),'N','es-ES') AS PLACAS_R_RXDTT_R,
FORMAT(SUM(IF( cr.id_ensayo = 15 AND cr.id_revision_realizacion=1, IF ( cr.Resultado = 2, cr.placas, 0 ), '')),'N','es-ES') AS PLACAS_RF_RXDTT_R,
GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 15 AND cr.id_revision_realizacion=1, IF ( cr.Resultado <> 1, cr.Sector, ''), '') SEPARATOR '') AS SECTOR_RXDTT_R, " & misql & "
GROUP_CONCAT(DISTINCT IF( dr.id_tipo_ensayo = 6, IFNULL('X',''), '') SEPARATOR '') AS REQ_DUREZAS,
GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 6, IFNULL(re.fecha_ensayo,''), '') SEPARATOR '') AS FECHA_DUREZAS,
GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 6, IFNULL(inf.informe,''), '') SEPARATOR '') AS INFORME_DUREZAS,
GROUP_CONCAT(DISTINCT IF( dr.id_tipo_ensayo = 18, IFNULL('X',''), '') SEPARATOR '') AS REQ_LP_RAIZ,
GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 18, IFNULL(re.fecha_ensayo,''), '') SEPARATOR '') AS FECHA_LP_RAIZ,
GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 18, IFNULL(inf.informe,''), '') SEPARATOR '') AS INFORME_LP_RAIZ,
'' AS REQ_pruebagasoil,
'' AS fecha_pruebagasoil,
'' AS informe_pruebagasoil,
GROUP_CONCAT(DISTINCT IF( dr.id_tipo_ensayo = 2, IFNULL('X',''), '') SEPARATOR '') AS REQ_LP_FINAL,
GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 2, IFNULL(re.fecha_ensayo,''), '') SEPARATOR '') AS FECHA_LP_FINAL,
GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 2, IFNULL(inf.informe,''), '') SEPARATOR '') AS INFORME_LP_FINAL,
'' AS REQ_cajavacio,
'' AS fecha_cajavacio,
'' AS informe_cajavacio,
'' AS REQ_ensayofugas,
'' AS fecha_ensayofugas,
'' AS informe_ensayofugas,
GROUP_CONCAT(DISTINCT IF( dr.id_tipo_ensayo = 3, IFNULL('X',''), '') SEPARATOR '') AS REQ_US,
GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 3, IFNULL(re.fecha_ensayo,''), '') SEPARATOR '') AS FECHA_US,
GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 3, IFNULL(inf.informe,''), '') SEPARATOR '') AS INFORME_US,
GROUP_CONCAT(DISTINCT IF( dr.id_tipo_ensayo = 4, IFNULL('X',''), '') SEPARATOR '') AS REQ_PM,
GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 4, IFNULL(re.fecha_ensayo,''), '') SEPARATOR '') AS FECHA_PM,
GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 4, IFNULL(inf.informe,''), '') SEPARATOR '') AS INFORME_PM,
GROUP_CONCAT(DISTINCT IF( dr.id_tipo_ensayo = 7, IFNULL('X',''), '') SEPARATOR '') AS REQ_IPM,
GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 7, IFNULL(re.fecha_ensayo,''), '') SEPARATOR '') AS FECHA_IPM,
GROUP_CONCAT(DISTINCT IF( cr.id_ensayo = 7, IFNULL(inf.informe,''), '') SEPARATOR '') AS INFORME_IPM,
'' AS REQ_ferrita,
'' AS fecha_ferrita,
'' AS informe_ferrita,
'' AS REQ_espesoresUS,
'' AS fecha_espesoresUS,
'' AS informe_espesoresUS,
'' AS OCA_laboratorio,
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

        ' The filter string is placed as written between the fixed condition and GROUP BY. Sorting
        ' uses orden1. A code containing a dot keeps the part before the first dot ('12.3' gives
        ' '12'). A code that converts to a nonzero integer uses that number. A code starting with
        ' a non-digit gets the prefix '1000_' ('A5' gives '1000_A5', which sorts as 1000).
        ' Anything else stays as it is. Ties are ordered by circuit id and then by isometric code.
        Dim myAdapter00 As New MySqlDataAdapter(str_imprimir, cn.conexion)
        ' Clear removes the rows from any earlier call but keeps the columns already defined on
        ' tbl, and Fill then maps the new result into them by name.
        tbl.Clear()
        myAdapter00.Fill(tbl)


        If Normal_Reducido = 0 Then

            Dim i As Integer
            Dim j As Integer
            ' VB array bounds are upper indices, so this array has Rows.Count + 1 rows, with the
            ' last one left as Nothing, and Columns.Count columns. The target range below is only
            ' Rows.Count rows tall, so the spare row is not written. Building one 2-D array lets
            ' every cell go to Excel in a single Value2 assignment.
            Dim aFilas(tbl.Rows.Count, tbl.Columns.Count - 1) As Object
            For j = 0 To tbl.Columns.Count - 1
                For i = 0 To tbl.Rows.Count - 1
                    aFilas(i, j) = tbl.Rows(i).ItemArray(j)

                Next
            Next

            ' Blocks the calling thread for seven seconds before anything is written to the
            ' workbook.
            Thread.Sleep(7000)
            Dim Ucol As String = String.Empty
            ' The result is used as the column letters of the data range's right edge.
            Ucol = Me.ExcelColName(tbl.Columns.Count)

            ' Data starts in column A, so column 25 of the WB sheet receives the procedimiento
            ' column. The "000" format pads numbers to three digits, so 7 shows as 007.
            xlsWB.Sheets("WB").columns(25).NumberFormatLocal = "000"
            ' Data starts at row 6, below the template header; with 40 rows the range ends at row
            ' 45.
            Dim r As String = String.Format("A6:{0}{1}", Ucol, tbl.Rows.Count + 5)
            xlsWS = xlsWB.Sheets("WB")
            ' Assigning the whole array in one call writes every value in a single interop round
            ' trip rather than cell by cell.
            xlsWS(r).Value2 = aFilas
            ' The same last row as the data range, Rows.Count + 5; for example, 40 rows give 45.
            Dim nUltimaFilaIso As Long = tbl.Rows.Count + 1 + 4
            'copiar el formato de la fila 6 a la nUltimaFilaIso 
            With xlsWS("A6:DR6")
                .Copy
            End With
            xlsRng = Nothing
            xlsRng = xlsWS("A7:DR" & (nUltimaFilaIso + 1))
            xlsRng.PasteSpecial(xls.XlPasteType.xlPasteFormats)


            Dim folder As New FolderBrowserDialog
            ' The book is saved, closed, Excel quit and the scratch copy deleted only when the
            ' user confirms a folder. On cancel the workbook stays open in the visible Excel
            ' instance and C:\temporal\test.xlsx remains.
            If folder.ShowDialog = DialogResult.OK Then
                ' Slashes in nombre_archivo become underscores and double quotes are dropped,
                ' since neither is allowed in a Windows file name. For example, 'ISO/01' gives
                ' 'Welding Book- Bilingue_ISO_01.xlsx' in the chosen folder.
                filename = String.Concat(folder.SelectedPath, "\Welding Book- Bilingue_", nombre_archivo.Replace("/", "_").Replace("""", ""), ".xlsx")
                xlsWB.SaveAs(filename)
                xlsWB.Close()
                xlsApp.Quit()
                System.IO.File.Delete("c:\temporal\test.xlsx")
            End If
        Else
            ' The reduced export runs after tbl has been filled with the wider column set, and
            ' receives cod_isometrico and nombre_archivo.
            imprimir_isometrico_resumido(cod_isometrico, nombre_archivo)

        End If

        ' Reached on both paths once the export step returns.
        cn.cerrarConexion()


    End Sub

End Class
