' Loads a summary of the work order chosen in ComboBox5 from MySQL into the form's text boxes and
' Label18. It then divides the leading number of TextBox13, TextBox14 and TextBox15 by the two
' figures in TextBox9. Those four boxes are read only after the query, so they must already hold
' text in the expected shape.
Imports MySqlConnector

Partial Public Class Form_Produccion
    Inherits System.Windows.Forms.Form

    Private Sub resumen_ot()
        Dim conex As New Conexion
        If conex.isOpen = False Then
            conex.abrirConexion()
        End If
        Dim myreader As MySqlDataReader
        Dim horas_prev As Integer
        ' The LEFT JOINs keep the order row when it has no production or no supervisor. In that
        ' case ultimo_dia and dias_sin_actividad come back null. Production rows with
        ' fecha_elimina set are left out of MAX, and ejecutante falls back to the supervisor code.
        Dim CONSULTA = "SELECT
    n.descripcion,
	n.fecha,
	n.fecha_fin,
	MAX( p.fecha ) AS ultimo_dia,
	DATEDIFF(NOW() , MAX( p.fecha )) AS dias_sin_actividad,
    n.horas_previstas,
    n.tag,
    n.estado_norravex,
    n.estado_ot,
    n.observaciones,
    IF(s.ejecutante IS NULL, s.cod_supervisor, s.ejecutante) AS ejecutante
FROM
	gstpr_prod_not AS n
	LEFT JOIN gstpr_prod_produccion AS p ON p.id_not = n.id_not AND p.fecha_elimina IS NULL
	LEFT JOIN gstpr_prod_supervisores AS s ON s.id_supervisor = n.id_supervisor
WHERE
	n.fecha_eliminacion IS NULL AND n.id_not = @id_not"

        Dim da As New MySqlDataAdapter(CONSULTA, conex.conexion)
        Dim cmd As New MySqlCommand(CONSULTA, conex.conexion)
        cmd.Parameters.AddWithValue("@id_not", ComboBox5.SelectedValue)
        myreader = cmd.ExecuteReader()

        While myreader.Read
            ' A null horas_previstas becomes 0.
            horas_prev = CInt(IIf(IsDBNull(myreader.Item("horas_previstas")), 0, myreader.Item("horas_previstas")))

            ' Null dates become the marker "0", which the checks below use to blank a box instead
            ' of formatting a date.
            Dim inicio As String = CStr(IIf(IsDBNull(myreader.Item("fecha")), "0", myreader.Item("fecha")))
            Dim fanal As String = CStr(IIf(IsDBNull(myreader.Item("fecha_fin")), "0", myreader.Item("fecha_fin")))
            Dim ultima_actividad As String = CStr(IIf(IsDBNull(myreader.Item("ultimo_dia")), "0", myreader.Item("ultimo_dia")))

            Me.TextBox21.Text = IIf(inicio = "0", "", Format(myreader.Item("fecha"), "dd/MM/yyyy"))

            ' The description is shown in TextBox12, which takes the place of ComboBox7.
            If TextBox12.Visible = False Then
                TextBox12.Visible = True
                ComboBox7.Visible = False
            End If

            Me.TextBox12.Text = IIf(IsDBNull(myreader.Item("descripcion")), "", myreader.Item("descripcion"))
            Me.TextBox74.Text = IIf(IsDBNull(myreader.Item("tag")), "", myreader.Item("tag"))
            Me.TextBox75.Text = IIf(IsDBNull(myreader.Item("estado_ot")), "", myreader.Item("estado_ot"))
            Me.TextBox76.Text = IIf(IsDBNull(myreader.Item("estado_norravex")), "", myreader.Item("estado_norravex"))
            Me.TextBox78.Text = IIf(IsDBNull(myreader.Item("ejecutante")), "", myreader.Item("ejecutante"))
            Me.TextBox81.Text = IIf(IsDBNull(myreader.Item("observaciones")), "", myreader.Item("observaciones"))

            If fanal = "0" Then
                Me.TextBox22.Text = ""
            Else
                Me.TextBox22.Text = Format(myreader.Item("fecha_fin"), "dd/MM/yyyy")
            End If

            If ultima_actividad = "0" Then
                Me.TextBox23.Text = ""
            Else
                Me.TextBox23.Text = Format(myreader.Item("ultimo_dia"), "dd/MM/yyyy")
            End If

            ' Days without activity show only when there is a last activity day and no end date.
            ' For example, a last day ten days ago with a null fecha_fin gives "10".
            If ultima_actividad = "0" Then
                Me.TextBox24.Text = ""
            Else
                If fanal = "0" Then
                    Me.TextBox24.Text = Integer.Parse(CStr(myreader.Item("dias_sin_actividad")))
                Else
                    Me.TextBox24.Text = ""
                End If

            End If

            ' Label18 reads "TC" while the order has no end date and "TT" once it has one.
            If IsDBNull(myreader.Item("fecha_fin")) Then
                Me.Label18.Text = "TC"
            Else
                Me.Label18.Text = "TT"
            End If

        End While

        ' The reader is closed before the connection that it uses.
        myreader.Close()
        conex.cerrarConexion()

        ' TextBox9 must read "x / y". For example, "40 / 50" gives hp = 40 and hr = 50.
        Dim hp = Double.Parse(Split(TextBox9.Text, " / ")(0))
        Dim hr = Double.Parse(Split(TextBox9.Text, " / ")(1))

        Dim a = hp
        Dim b = hr

        ' Each source box must start with a number and a space. For example, "20 h" gives 20 / 40
        ' = 0.5 here and 20 / 50 = 0.4 below, rounded to two decimals.
        TextBox20.Text = Math.Round(Double.Parse(Split(TextBox13.Text, " ")(0)) / hp, 2)
        TextBox17.Text = Math.Round(Double.Parse(Split(TextBox13.Text, " ")(0)) / hr, 2)

        TextBox19.Text = Math.Round(Double.Parse(Split(TextBox14.Text, " ")(0)) / a, 2)
        TextBox16.Text = Math.Round(Double.Parse(Split(TextBox14.Text, " ")(0)) / b, 2)

        TextBox18.Text = Math.Round(Double.Parse(Split(TextBox15.Text, " ")(0)) / hp, 2)
        TextBox10.Text = Math.Round(Double.Parse(Split(TextBox15.Text, " ")(0)) / hr, 2)

    End Sub

End Class
