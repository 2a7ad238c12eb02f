' Shows, for the employee chosen in ComboBox16 and the day set in DateTimePicker1, that employee's
' production-hour rows in DataGridView3, then sets which columns are editable, their widths and
' which are hidden. Two helper functions look up dates for a work order by its id_not.
' fecha_fin_ot returns the order's end date, or the current time when that date is null.
' fecha_valor_preciario returns, as yyyy-MM-dd text, the latest preciario end date for the asunto
' value when the order's end date (or the given date) is on or before it, and otherwise today.
' Each method opens its own Conexion and closes it before returning.
Imports System.ComponentModel
Imports DGVPrinterHelper
Imports excel = Microsoft.Office.Interop.Excel
Imports MySqlConnector
Imports System.ComponentModel.DataAnnotations
Imports System.Data.OleDb
Imports System.Runtime.InteropServices.ComTypes

Partial Public Class Form_Produccion
    Inherits System.Windows.Forms.Form

    Private fecha_fin As DateTime

    Private Sub actualizar_empleados()
        Dim conexion = New Conexion
        ' With no employee text the whole load is skipped, so the grid keeps whatever it showed
        ' before.
        If Me.ComboBox16.Text <> "" Then
            ' Builds the date as yyyy-MM-dd with zero padding, so month 3 and day 5 become "03"
            ' and "05".
            Dim yearPart As String = CStr(Me.DateTimePicker1.Value.Year)
            Dim monthPart As String = Format(Me.DateTimePicker1.Value.Month, "00")
            Dim dayPart As String = Format(Me.DateTimePicker1.Value.Day, "00")

            Dim fecha_db = yearPart & "-" & monthPart & "-" & dayPart

            If Not conexion.isOpen Then
                conexion.abrirConexion()
            End If

            Dim consulta As String = "SELECT
	n.n_ot,
    t.tipo_hora,
    p.hr,
    p.hcl,
    c.codigo_improd,
    p.grabar_cliente AS Grabar,
    p.id_produccion,
    p.id_not,
    p.id_tipohora,
    IF(p.Administracion=0, 'N', 'S') as Administracion
    FROM gstpr_prod_produccion as p
	LEFT JOIN gstpr_prod_not as n ON n.id_not=p.id_not
	LEFT JOIN gstpr_prod_tipo_hora as t ON t.id_tipo_hora=p.id_tipohora
	LEFT JOIN gstpr_prod_codigo_improductivo as c ON c.id_cod_improductivo=p.id_codigo_improductivo
	WHERE n.fecha_eliminacion IS NULL AND p.id_empleado= @id_empleado AND p.fecha = @fecha AND p.fecha_elimina IS NULL"

            Dim constring As String = conexion.conectionString

            Dim adapter As New MySqlDataAdapter
            Dim bs As BindingSource = New BindingSource

            ' The adapter gets the connection string rather than the open Conexion, so Fill opens
            ' and closes its own connection.
            adapter = New MySqlDataAdapter(consulta, constring)
            ' SelectedValue supplies the employee id, so ComboBox16 must be bound with a value
            ' member holding id_empleado.
            adapter.SelectCommand.Parameters.AddWithValue("@id_empleado", Me.ComboBox16.SelectedValue)
            adapter.SelectCommand.Parameters.AddWithValue("@fecha", fecha_db)
            Dim cbd As MySqlCommandBuilder = New MySqlCommandBuilder(adapter)

            Dim table As New DataTable
            ' An invariant culture keeps the table's sorting and comparisons independent of the
            ' user's regional settings.
            table.Locale = Globalization.CultureInfo.InvariantCulture
            adapter.Fill(table)
            bs.DataSource = table

            ' The grid columns take the query's aliases as names, so renaming an alias in the
            ' SELECT breaks every Columns(...) lookup below.
            DataGridView3.DataSource = bs
            conexion.cerrarConexion()

            ' Configurar editabilidad de las columnas
            DataGridView3.Columns("n_ot").ReadOnly = True
            DataGridView3.Columns("tipo_hora").ReadOnly = False
            DataGridView3.Columns("hr").ReadOnly = False
            DataGridView3.Columns("hcl").ReadOnly = False
            DataGridView3.Columns("codigo_improd").ReadOnly = True
            DataGridView3.Columns("Grabar").ReadOnly = False
            DataGridView3.Columns("Administracion").ReadOnly = False

            ' Configurar ancho de las columnas
            DataGridView3.Columns("n_ot").Width = 100
            DataGridView3.Columns("tipo_hora").Width = 60
            DataGridView3.Columns("hr").Width = 40
            DataGridView3.Columns("hcl").Width = 40
            DataGridView3.Columns("codigo_improd").Width = 80
            DataGridView3.Columns("Grabar").Width = 60
            DataGridView3.Columns("Administracion").Width = 60

            ' Ocultar columnas
            DataGridView3.Columns("id_produccion").Visible = False
            DataGridView3.Columns("id_not").Visible = False
            DataGridView3.Columns("id_tipohora").Visible = False

            ' Evitar añadir filas automáticamente
            DataGridView3.AllowUserToAddRows = False
        End If
    End Sub


    Private Function fecha_fin_ot(n_ot As Integer) As DateTime
        Dim conexion = New Conexion
        Dim resultad As MySqlDataReader
        Dim fecha_formu_resultado As DateTime

        If Not conexion.isOpen Then
            conexion.abrirConexion()
        End If

        ' The number is matched against id_not, the key, and not against the visible n_ot column.
        Dim consulta_fecha As String = "SELECT n.fecha_fin FROM gstpr_prod_not AS n WHERE n.fecha_eliminacion IS NULL AND n.id_not = " & n_ot

        resultad = conexion.consulta(consulta_fecha)

        ' If several rows come back, the last one wins. If none come back, the DateTime default is
        ' returned.
        While resultad.Read()
            If IsDBNull(resultad.Item("fecha_fin")) Then
                fecha_formu_resultado = Now
            Else
                fecha_formu_resultado = CDate(resultad.Item("fecha_fin"))
            End If
        End While

        resultad.Close()
        conexion.cerrarConexion()

        Return fecha_formu_resultado
    End Function

    Private Function fecha_valor_preciario(n_ot As Integer, fecha_buscar As String) As String
        Dim conexion = New Conexion
        Dim resultad As MySqlDataReader
        Dim fecha_formu_resultado As DateTime

        If Not conexion.isOpen Then
            conexion.abrirConexion()
        End If

        ' The batch stores its inputs in session variables. @fecha_buscar takes the order's
        ' fecha_fin, or the passed date when that is null.
        Dim consulta As String = "SET @asunto := " & asunto & ";
SET @id_not := " & n_ot & ";
SET @fecha:='" & fecha_buscar & "';
SET @fecha_buscar := (SELECT IFNULL(n.fecha_fin, @fecha)
  FROM gstpr_prod_not AS n
  WHERE n.fecha_eliminacion IS NULL AND n.id_not = @id_not);
SELECT p.seleccion
FROM (
    SELECT DISTINCT
IF(@fecha_buscar <= p.fecha_fin_preciario, p.fecha_fin_preciario, NULL) as seleccion
FROM gstpr_prod_preciario as p
WHERE p.id_asunto=@asunto
ORDER BY p.fecha_fin_preciario DESC
LIMIT 1
) AS p;"

        resultad = conexion.consulta(consulta)

        While resultad.Read()
            ' IIf evaluates both branches, and a NULL selection, meaning the date lies past the
            ' latest preciario end, becomes the current time.
            fecha_formu_resultado = CDate(IIf(IsDBNull(resultad.Item("seleccion")), Now, resultad.Item("seleccion")))
        End While

        resultad.Close()
        conexion.cerrarConexion()

        ' With no row read, the unassigned DateTime default is what gets formatted.
        Return fecha_formu_resultado.ToString("yyyy-MM-dd")
    End Function
End Class
