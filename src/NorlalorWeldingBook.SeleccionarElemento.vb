Imports System.Data.Common
Imports NorlaLor.Globales
Imports System.Net.Mail
Imports Renci.SshNet
Imports MySqlConnector
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Partial Public Class NorlalorWeldingBook
    Inherits System.Windows.Forms.Form

    'SECCIÓN QUE RECIBE EL EVENTO CLICK DEL BOTON Isometrico DE LA BARRA DE HERRAMIENTAS PRINCIPAL, 
    'CON EL PROPÓSITO DE BUSCAR LAS UNIONES SOLDADAS DE CADA ISOMETRICO Y MOSTRARLAS EN PANTALLA.

    Private Sub Seleccionar_Isometrico(sender As Button, e As EventArgs) Handles Button1.Click
        ' Acciones que se realizarán cuando el usuario presiona el Boton Isometrico.

        TextBox1.ResetText()
        TextBox4.ResetText()
        ' The whole switch runs only while this flag is 0. The text boxes above are cleared on
        ' every click, even when the guard skips.
        If Btn_Seleccionar_Isometrico = 0 Then
            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
            btn_seleccionado = 1 'Para bloquear que las cajas de datos no carguen indiviuales anteriores a la seleccion 

            Button5.BackColor = SystemColors.Control
            Button5.ForeColor = SystemColors.ControlText
            Btn_Seleccionar_Union = 0
            Button9.BackColor = SystemColors.Control
            Button9.ForeColor = SystemColors.ControlText
            Btn_Seleccionar_Spool = 0
            Button13.BackColor = SystemColors.Control
            Button13.ForeColor = SystemColors.ControlText
            Btn_Seleccionar_Linea = 0
            Button17.BackColor = SystemColors.Control
            Button17.ForeColor = SystemColors.ControlText
            Btn_Seleccionar_Circuito = 0
            TextBox1.ResetText()
            TextBox4.ResetText()
            quitar_objetos_de_uniones(0, 1, 1, 0, 1, 1, 1)
            etiquetas_datos_individuales()
            Botones_e_infrmacion_secundarios()
            dtg_resumen_iso_por_asunto(TableLayoutPanel7, 0, 0, 1, 1)
        End If

    End Sub
    'SECCION QUE RECIBE EL EVENTO CLICK DEL BOTON Unión DE LA BARRA DE HERRAMIENTAS PRINCIPAL, 
    'CON EL PROPÓSITO DE BUSCAR LAS UNIONES SOLDADAS PERTENECIENTES AL ISOMETRICO SELECCIONADO Y MOSTRARLAS EN PANTALLA

    Private Sub Seleccionar_Union(sender As Button, e As EventArgs) Handles Button5.Click
        ' Acciones que se realizarán cuando el usuario presiona el Boton Union.
        calidad_porduccion = 100
        ' calidad_porduccion is set to 100 before this check, so it is set on every click.
        If Btn_Seleccionar_Union = 0 Then
            ' With Bloqueo_seleccionado at 1, only this button is highlighted and the labels are
            ' refreshed. The other buttons, flags and grids keep their state.
            If Bloqueo_seleccionado = 1 Then
                sender.BackColor = Color.PaleGreen
                sender.ForeColor = SystemColors.ControlText

                btn_seleccionado = 2
                etiquetas_datos_individuales()
            Else
                sender.BackColor = Color.PaleGreen
                sender.ForeColor = SystemColors.ControlText
                btn_seleccionado = 2
                Button1.BackColor = SystemColors.Control
                Button1.ForeColor = SystemColors.ControlText
                Btn_Seleccionar_Isometrico = 0
                Button9.BackColor = SystemColors.Control
                Button9.ForeColor = SystemColors.ControlText
                Btn_Seleccionar_Spool = 0
                Button13.BackColor = SystemColors.Control
                Button13.ForeColor = SystemColors.ControlText
                Btn_Seleccionar_Linea = 0

                Button17.BackColor = SystemColors.Control
                Button17.ForeColor = SystemColors.ControlText
                Btn_Seleccionar_Circuito = 0

                quitar_objetos_de_uniones(0, 1, 1, 1, 1, 0, 1)


                ' This grid must be rebuilt before the loop below reads its first row.
                dtg_resumen_iso_por_asunto(TableLayoutPanel7, 0, 0, 1, 1)

                ' Each grid found overwrites both boxes, so the last grid in TableLayoutPanel7
                ' wins. Each grid needs at least one row for Rows(0).
                For Each c As Control In TableLayoutPanel7.Controls
                    If TypeOf c Is DataGridView Then
                        Dim dg As DataGridView = DirectCast(c, DataGridView)

                        If dg.Rows.Count > 0 Then
                            TextBox1.Text = dg.Rows(0).Cells(1).Value 'Obra
                            TextBox4.Text = dg.Rows(0).Cells(0).Value 'Isometrico
                        End If


                    End If
                Next
                etiquetas_datos_individuales()

                Botones_e_infrmacion_secundarios()
                crear_botones_tipos_ensayos_zona_4()


                ' CInt needs TextBox4 to hold a number, so this must follow the loop that fills
                ' it. An empty box makes CInt throw.
                If IsNumeric(TextBox4.Text) Then
                    dtg_resumen_iso_por_uniones(CInt(TextBox4.Text), -1, TableLayoutPanel5, 0, 0, 1, 1)
                    dtg_resumen_iso_por_uniones_vista_completa(CInt(TextBox4.Text), -1, TableLayoutPanel9, 0, 0, 2, 1)
                End If

            End If

        End If
    End Sub
    'SECCION QUE RECIBE EL EVENTO CLICK DEL BOTON CIRCUITO PARA CARGAR LAS UNIONES PERTENECIENTES A UN CIRCUITO

    Private Sub Seleccionar_Circuito(sender As Button, e As EventArgs) Handles Button17.Click
        ' Acciones que se realizarán cuando el usuario presiona Circuito.
        If Btn_Seleccionar_Circuito = 0 Then
            sender.BackColor = Color.PaleGreen
            sender.ForeColor = SystemColors.ControlText
            btn_seleccionado = 5


            Button5.BackColor = SystemColors.Control
            Button5.ForeColor = SystemColors.ControlText

            Btn_Seleccionar_Union = 0
            Button9.BackColor = SystemColors.Control
            Button9.ForeColor = SystemColors.ControlText
            Btn_Seleccionar_Spool = 0
            Button13.BackColor = SystemColors.Control
            Button13.ForeColor = SystemColors.ControlText
            Btn_Seleccionar_Linea = 0

            Button1.BackColor = SystemColors.Control
            Button1.ForeColor = SystemColors.ControlText

            Btn_Seleccionar_Isometrico = 0


            ' Clears the Obra and Isometrico values left by an earlier union selection before the
            ' circuit summary loads.
            TextBox1.ResetText()
            TextBox4.ResetText()

            quitar_objetos_de_uniones(0, 1, 1, 1, 1, 1, 1)
            etiquetas_datos_individuales()


            dtg_resumen_iso_por_asunto(TableLayoutPanel7, 0, 0, 1, 1)

        End If

    End Sub
    'SECCION QUE RECIBE EL EVENTO CLICK DE LOS BOTONES Spool Y Línea, PARA GUARDAR SPOOLS (3) Y LÍNEAS (4)

    Private Sub Seleccionar_Spool_Linea(sender As Button, e As EventArgs) Handles Button9.Click, Button13.Click
        ' Spools and lines have no list or fields of their own (etiquetas_datos_individuales builds
        ' none for 3 and 4): the fields and the isometric in TextBox4 of the mode before stay, and
        ' Button15/14/19/18/10 save them as the spool or line.
        For Each boton As Button In {Button1, Button5, Button9, Button13, Button17}
            boton.BackColor = SystemColors.Control
            boton.ForeColor = SystemColors.ControlText
        Next
        sender.BackColor = Color.PaleGreen
        btn_seleccionado = If(sender Is Button9, 3, 4)
    End Sub


End Class
