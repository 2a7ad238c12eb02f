Imports System.Drawing.Printing
Imports MySqlConnector

Partial Public Class Isometrico
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Inside Consulta_Soportes, parameters with these same names shadow these fields, so that
    ''' method reads the strings passed by its caller rather than these fields.
    ''' </summary>
    Dim end_pendientes As String
    Dim orden_en_fabricacion As String
    Dim orden_fabricada As String
    Dim orden_cancelada As String
    ''' <summary>
    ''' Default filter keeps only supports with a non-null name. Because Consulta_Soportes appends
    ''' the other fragments directly after this text, each fragment must continue this WHERE clause,
    ''' for example by starting with AND.
    ''' </summary>
    Dim filtro As String = " WHERE NOT ISNULL(s.nombre) "

    ''' <summary>
    ''' Loads the order picked in ComboBox94 through Consultas_soportes into DatosOrdenFabricacion
    ''' and copies it into the editing controls. If the query returns several rows, each row
    ''' overwrites the controls, so the last row is what remains on screen.
    ''' </summary>
    Private Sub ComboBox94_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox94.SelectedIndexChanged

        Dim Consulta As New Consultas_soportes(_asunto, _auth_id, id_cliente)

        DatosOrdenFabricacion = Consulta.GetDatosOrdenFabricacion(ComboBox94.SelectedValue)

        For Each row In DatosOrdenFabricacion.Rows

            ' A null scheduled date shows the current date and time instead of leaving the
            ' picker's previous value.
            DateTimePicker17.Value = IIf(IsDBNull(row("fecha_fabricacion_programada")), Now, row("fecha_fabricacion_programada"))
            ' A null worker id leaves the combo's current selection as it was, so a value from an
            ' earlier order can remain selected.
            If Not IsDBNull(row("id_soldador")) Then ComboBox86.SelectedValue = row("id_soldador")
            If Not IsDBNull(row("id_tubero")) Then ComboBox87.SelectedValue = row("id_tubero")
            ComboBox92.SelectedValue = row("id_soporte")
            DateTimePicker18.Value = IIf(IsDBNull(row("fecha_fabricacion_real")), Now, row("fecha_fabricacion_real"))
            ' The inspection date column also acts as the done flag: any stored date ticks
            ' CheckBox6, and a null date unticks it.
            If IsDBNull(row("insp_visual")) Then
                CheckBox6.Checked = False
            Else
                CheckBox6.Checked = True
                If Not IsDBNull(row("informe_visual")) Then ComboBox93.SelectedValue = row("informe_visual")
                ' This branch only runs when insp_visual is not null, so the picker receives the
                ' stored inspection date.
                DateTimePicker22.Value = IIf(IsDBNull(row("insp_visual")), 1, row("insp_visual"))
            End If

            ' Same pattern as the visual inspection: the liquids date drives CheckBox7, the report
            ' combo and the picker.
            If IsDBNull(row("liquidos")) Then
                CheckBox7.Checked = False
            Else
                CheckBox7.Checked = True
                If Not IsDBNull(row("informe_liquidos")) Then ComboBox95.SelectedValue = row("informe_liquidos")
                DateTimePicker23.Value = IIf(IsDBNull(row("liquidos")), 1, row("liquidos"))
            End If

        Next


    End Sub
    ''' <summary>
    ''' Creates orders in the "SI en fabricación" state. With CheckBox12 cleared it creates one
    ''' order for the support in ComboBox92. With CheckBox12 ticked it creates one order for each
    ''' selected grid row. The real date, the report arguments and the inspection date arguments are
    ''' all sent as "-1".
    ''' </summary>
    Private Sub Button78_Click(sender As Object, e As EventArgs) Handles Button78.Click
        'Crear Orden de fabricación
        If CheckBox12.Checked = False Then
            If IsNothing(ComboBox92.SelectedValue) Then
                MsgBox("Faltan datos por rellenar")
                Exit Sub
            Else
                ' Builds the scheduled date as year-month-day with two-digit month and day. For
                ' example, month 3 and day 5 give the year followed by "-03-05".
                Dim fecha2 As String = DateTimePicker17.Value.Year & "-" & Format(DateTimePicker17.Value.Month, "00") & "-" & Format(DateTimePicker17.Value.Day, "00")
                ' An empty worker combo text is sent as -1 instead of the selected id.
                crear_orden_fabricacion(ComboBox92.SelectedValue, fecha2, IIf(ComboBox86.Text = "", -1, ComboBox86.SelectedValue), IIf(ComboBox87.Text = "", -1, ComboBox87.SelectedValue), "-1", "-1", "-1", "-1", "-1", "SI en fabricación")
            End If
        ElseIf CheckBox12.Checked = True Then

            ' If no grid rows are selected, the loop creates nothing and no message is shown.
            For Each item In Me.DataGridView15.SelectedRows
                ' Cell index 11 is id_soporte in the query's column order: nombre is 0, Revision
                ' 1, Ult_Rev 2, cod_isometrico 3, delegacion 4, prioridad 5, Fecha_Programado 6,
                ' Fecha_Fabricado 7, facturable 8, liberado_end 9, peso 10, id_soporte 11.
                ' Reordering the SELECT changes this index.
                Dim id_soporte As Integer = Me.DataGridView15.Rows(item.index).Cells(11).Value
                Dim fecha2 As String = DateTimePicker17.Value.Year & "-" & Format(DateTimePicker17.Value.Month, "00") & "-" & Format(DateTimePicker17.Value.Day, "00")
                crear_orden_fabricacion(id_soporte, fecha2, IIf(ComboBox86.Text = "", -1, ComboBox86.SelectedValue), IIf(ComboBox87.Text = "", -1, ComboBox87.SelectedValue), "-1", "-1", "-1", "-1", "-1", "SI en fabricación")
            Next
        End If

    End Sub
    ''' <summary>
    ''' Records orders as "SI terminado" with a real fabrication date. Both workers are required,
    ''' and the real date may not be later than the scheduled date. For example, scheduled on day 10
    ''' and real on day 12 is rejected, while both on day 10 passes.
    ''' </summary>
    Private Sub Button84_Click(sender As Object, e As EventArgs) Handles Button84.Click

        If IsNothing(ComboBox86.SelectedValue) Or IsNothing(ComboBox87.SelectedValue) Or DateTimePicker18.Value.Date > DateTimePicker17.Value.Date Then
            MsgBox("Faltan datos por rellenar")
            Exit Sub
        End If

        If CheckBox12.Checked = False Then
            If IsNothing(ComboBox92.SelectedValue) Then
                MsgBox("Faltan datos por rellenar")
                Exit Sub
            End If

            Dim fecha2 As String = DateTimePicker17.Value.Year & "-" & Format(DateTimePicker17.Value.Month, "00") & "-" & Format(DateTimePicker17.Value.Day, "00")
            Dim fecha3 As String = DateTimePicker18.Value.Year & "-" & Format(DateTimePicker18.Value.Month, "00") & "-" & Format(DateTimePicker18.Value.Day, "00")

            ' The real date is passed in the fifth argument; the report and inspection arguments
            ' stay "-1".
            crear_orden_fabricacion(ComboBox92.SelectedValue, fecha2, ComboBox86.SelectedValue, ComboBox87.SelectedValue, fecha3, "-1", "-1", "-1", "-1", "SI terminado")
        ElseIf CheckBox12.Checked = True Then

            For Each item In Me.DataGridView15.SelectedRows
                Dim id_soporte As Integer = Me.DataGridView15.Rows(item.index).Cells(11).Value
                Dim fecha2 As String = DateTimePicker17.Value.Year & "-" & Format(DateTimePicker17.Value.Month, "00") & "-" & Format(DateTimePicker17.Value.Day, "00")
                Dim fecha3 As String = DateTimePicker18.Value.Year & "-" & Format(DateTimePicker18.Value.Month, "00") & "-" & Format(DateTimePicker18.Value.Day, "00")

                crear_orden_fabricacion(id_soporte, fecha2, ComboBox86.SelectedValue, ComboBox87.SelectedValue, fecha3, "-1", "-1", "-1", "-1", "SI terminado")
            Next

        End If

    End Sub
    ''' <summary>
    ''' Like the finished-order handler, but both inspection boxes must also be ticked. The order is
    ''' then recorded with report ids and inspection dates.
    ''' </summary>
    Private Sub Button90_Click(sender As Object, e As EventArgs) Handles Button90.Click

        If IsNothing(ComboBox86.SelectedValue) Or IsNothing(ComboBox87.SelectedValue) Or CheckBox6.Checked = False Or CheckBox7.Checked = False Or DateTimePicker18.Value.Date > DateTimePicker17.Value.Date Then
            MsgBox("Faltan datos por rellenar")
            Exit Sub
        End If

        If CheckBox12.Checked = False Then
            If IsNothing(ComboBox92.SelectedValue) Then
                MsgBox("Faltan datos por rellenar")
                Exit Sub
            End If

            Dim fecha2 As String = DateTimePicker17.Value.Year & "-" & Format(DateTimePicker17.Value.Month, "00") & "-" & Format(DateTimePicker17.Value.Day, "00")
            Dim fecha3 As String = DateTimePicker18.Value.Year & "-" & Format(DateTimePicker18.Value.Month, "00") & "-" & Format(DateTimePicker18.Value.Day, "00")

            ' The inspection dates come from pickers 22 and 23 and use the same year-month-day
            ' format.
            Dim fecha4 As String = DateTimePicker22.Value.Year & "-" & Format(DateTimePicker22.Value.Month, "00") & "-" & Format(DateTimePicker22.Value.Day, "00")
            Dim fecha5 As String = DateTimePicker23.Value.Year & "-" & Format(DateTimePicker23.Value.Month, "00") & "-" & Format(DateTimePicker23.Value.Day, "00")

            ' The earlier check guarantees both boxes are ticked, so the report ids are taken from
            ' ComboBox93 and ComboBox95.
            crear_orden_fabricacion(ComboBox92.SelectedValue, fecha2, ComboBox86.SelectedValue, ComboBox87.SelectedValue, fecha3.ToString, IIf(CheckBox6.Checked, ComboBox93.SelectedValue, "Null"), IIf(CheckBox7.Checked, ComboBox95.SelectedValue, "Null"), fecha4, fecha5, "SI terminado")

        ElseIf CheckBox12.Checked = True Then

            For Each item In Me.DataGridView15.SelectedRows
                Dim id_soporte As Integer = Me.DataGridView15.Rows(item.index).Cells(11).Value
                Dim fecha2 As String = DateTimePicker17.Value.Year & "-" & Format(DateTimePicker17.Value.Month, "00") & "-" & Format(DateTimePicker17.Value.Day, "00")
                Dim fecha3 As String = DateTimePicker18.Value.Year & "-" & Format(DateTimePicker18.Value.Month, "00") & "-" & Format(DateTimePicker18.Value.Day, "00")

                Dim fecha4 As String = DateTimePicker22.Value.Year & "-" & Format(DateTimePicker22.Value.Month, "00") & "-" & Format(DateTimePicker22.Value.Day, "00")
                Dim fecha5 As String = DateTimePicker23.Value.Year & "-" & Format(DateTimePicker23.Value.Month, "00") & "-" & Format(DateTimePicker23.Value.Day, "00")

                crear_orden_fabricacion(id_soporte, fecha2, ComboBox86.SelectedValue, ComboBox87.SelectedValue, fecha3.ToString, IIf(CheckBox6.Checked, ComboBox93.SelectedValue, "Null"), IIf(CheckBox7.Checked, ComboBox95.SelectedValue, "Null"), fecha4, fecha5, "SI terminado")

            Next

        End If


    End Sub
    ''' <summary>
    ''' Builds the support listing query and binds its result to DataGridView15. The extra filter
    ''' fragments are appended in a fixed order: filter, pending-inspection, cancelled,
    ''' in-fabrication, fabricated. The method then sizes and formats the columns and totals the
    ''' weight into TextBox62.
    ''' </summary>
    Private Sub Consulta_Soportes(ByVal filtro As String, ByVal end_pendientes As String,
            ByVal orden_cancelada As String, ByVal orden_en_fabricacion As String,
            ByVal orden_fabricada As String)
        Try

            If Not cnx.isOpen() Then cnx.abrirConexion()
            'Cargar Datos de soportes en DataGridView15
            Dim SelectCommand As String = "SELECT
s.nombre,
s.revision_del_soporte as Revision,
IF(s.revision_del_soporte=(SELECT max(s1.revision_del_soporte) FROM gstpr_iso_sop_soportes_proyecto as s1 where s1.nombre=s.nombre), ' (U.R.)', '') as Ult_Rev,
i.cod_isometrico,
d.delegacion,
s.id_origen as prioridad,
o.fecha_fabricacion_programada as Fecha_Programado,
o.fecha_fabricacion_real as Fecha_Fabricado,
o.facturable as facturable,
if(IF(s.revision_del_soporte=(SELECT max(s1.revision_del_soporte) FROM gstpr_iso_sop_soportes_proyecto as s1 where s1.nombre=s.nombre), ' (U.R.)', '')='','No Aplica', IF(ISNULL(o.liquidos) and ISNULL(o.insp_visual), 'Todo Pte', IF(ISNULL(o.liquidos),'Pte_liquidos',IF(ISNULL(o.insp_visual), 'Pte. Insp Vis','liberado')))) as liberado_end,
s.peso,
s.id_soporte,
o.id_orden_fabricacion_soportes
FROM gstpr_iso_sop_soportes_proyecto as s
LEFT JOIN delegaciones as d on d.id_delegacion=s.id_delegacion
LEFT JOIN gstpr_iso_sop_orden_fabricacion as o on o.id_soporte=s.id_soporte 
LEFT JOIN gstpr_iso_isometricos as i on i.id_isometrico=s.id_isometrico " _
& filtro _
& end_pendientes _
& orden_cancelada _
& orden_en_fabricacion _
& orden_fabricada

            'Creacion del bindingsource involucrado en dicho DataGridView15
            Dim ConnectionString As String = cnx.conectionString

            Dim dataadapter As New MySqlDataAdapter
            Dim bindingSource1 As New BindingSource

            ' The adapter is built from the connection string, so Fill uses its own connection
            ' rather than the one held by cnx.
            dataadapter = New MySqlDataAdapter(SelectCommand, ConnectionString)
            Dim commandBuilder As New MySqlCommandBuilder(dataadapter)

            Dim table As New DataTable
            ' A fresh table per call replaces the previous binding. The invariant culture keeps
            ' the table's comparisons and sorting independent of the machine's regional settings.
            table.Reset()
            table.Locale = System.Globalization.CultureInfo.InvariantCulture
            dataadapter.Fill(table)
            bindingSource1.DataSource = table
            DataGridView15.DataSource = bindingSource1
            ' The id columns are hidden but still present, so the button handlers can still read
            ' id_soporte by index.
            DataGridView15.Columns("id_soporte").Visible = False
            DataGridView15.Columns("id_orden_fabricacion_soportes").Visible = False

            DataGridView15.Columns("nombre").Width = 100
            DataGridView15.Columns("Revision").Width = 55
            DataGridView15.Columns("Ult_Rev").Width = 55
            DataGridView15.Columns("cod_isometrico").Width = 95
            DataGridView15.Columns("delegacion").Width = 80
            DataGridView15.Columns("prioridad").Width = 60
            DataGridView15.Columns("Fecha_Programado").Width = 120
            DataGridView15.Columns("Fecha_Fabricado").Width = 110
            DataGridView15.Columns("facturable").Width = 90
            DataGridView15.Columns("liberado_end").Width = 85
            DataGridView15.Columns("peso").Width = 50

            DataGridView15.Columns("nombre").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView15.Columns("Revision").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView15.Columns("Ult_Rev").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView15.Columns("cod_isometrico").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView15.Columns("delegacion").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView15.Columns("prioridad").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView15.Columns("Fecha_Programado").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView15.Columns("Fecha_Fabricado").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView15.Columns("facturable").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView15.Columns("liberado_end").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView15.Columns("peso").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ' N2 shows the weight with two decimals and the culture's group separators.
            DataGridView15.Columns("peso").DefaultCellStyle.Format = "N2"

            With DataGridView15.DefaultCellStyle
                .Font = New Font("Arial", 8, FontStyle.Regular)
                .Alignment = DataGridViewContentAlignment.BottomCenter
            End With

            ' Removing the new-row placeholder keeps the totals loop from visiting an empty extra
            ' row.
            DataGridView15.AllowUserToAddRows = False
            cnx.cerrarConexion()
            Dim total = 0.0
            ' Cell index 10 is peso, and a null weight counts as 0. For example, weights of 1.5,
            ' null and 2.25 total 3.75.
            For Each row As DataGridViewRow In DataGridView15.Rows
                total += IIf(IsDBNull(row.Cells(10).Value), 0, row.Cells(10).Value)
            Next

            TextBox62.Text = Format(Decimal.Parse(total), "N")

        Catch ex As Exception
            ' The error is shown with the form's title as caption. The connection is closed here
            ' and again after the block, so it is closed on both paths.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Text)
            cnx.cerrarConexion()
        End Try
        cnx.cerrarConexion()

    End Sub

    Private Sub DataGridView15_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView15.CellContentClick

    End Sub

    Private Sub ComboBox92_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox92.KeyPress
        ' Forces every typed character to upper case as the user searches or enters support names.
        e.KeyChar = Char.ToUpper(e.KeyChar)
    End Sub
End Class
