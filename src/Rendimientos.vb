' Declares the controls and state of a Windows Forms form: buttons, text boxes, date pickers,
' panels, layout containers, a split container and three grids, plus public context fields and
' private integer and string fields. No methods appear in this part of the class, so each field
' keeps its language default until other code of the class assigns it.
Imports System.ComponentModel
Imports MySqlConnector
Imports renci.sshnet.common
Imports System.Data.OleDb
Imports System.Drawing.Imaging
Imports System.Data.SqlClient
Imports System.Drawing.Text


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Rendimientos
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods of this class attach to these controls' events through Handles
    ''' clauses, so renaming a field also breaks any Handles clause that names it.
    ''' </summary>
    Friend WithEvents Button41 As Button
    Friend WithEvents Button36 As Button
    Friend WithEvents Button35 As Button
    Friend WithEvents Button34 As Button
    Friend WithEvents Button33 As Button
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents TextBox5 As TextBox
    Friend WithEvents TextBox6 As TextBox
    Friend WithEvents TextBox7 As TextBox
    Friend WithEvents TextBox8 As TextBox
    Friend WithEvents TextBox9 As TextBox
    Friend WithEvents TextBox10 As TextBox
    Friend WithEvents TextBox11 As TextBox
    Friend WithEvents TextBox12 As TextBox
    Friend WithEvents TextBox13 As TextBox
    Friend WithEvents TextBox14 As TextBox
    Friend WithEvents TextBox15 As TextBox
    Friend WithEvents TextBox16 As TextBox
    Friend WithEvents TextBox17 As TextBox
    Friend WithEvents TextBox19 As TextBox
    Friend WithEvents Button30 As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents TextBox24 As TextBox
    Friend WithEvents TextBox23 As TextBox
    Friend WithEvents TextBox22 As TextBox
    Friend WithEvents Button37 As Button
    Friend WithEvents Button24 As Button
    Friend WithEvents Button12 As Button
    Friend WithEvents TextBox18 As TextBox
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Label3 As Label
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents Label4 As Label
    Friend WithEvents TableLayoutPanel6 As TableLayoutPanel
    Friend WithEvents Label5 As Label
    Friend WithEvents Button46 As Button
    Friend WithEvents Button44 As Button
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents DataGridView2 As DataGridView
    Friend WithEvents DataGridView3 As DataGridView

    ''' <summary>
    ''' These fields are Public, so code outside the class can read and assign them directly. The
    ''' Integers start at 0, while the Strings and the ArrayList start at Nothing, so any reader
    ''' must cope with an unassigned Nothing.
    ''' </summary>
    Public _auth_id As String
    Public _permisos As ArrayList
    Public asunto_ As String
    Public id_asunto_ As Integer
    Public cliente_ As String
    Public id_cliente_ As Integer
    Public contrato_ As String
    Public N_ot_ As Integer
    Public id_ObraGenerica As Integer

    ''' <summary>
    ''' Each Integer in this group and the groups below starts at 0 until it is assigned.
    ''' </summary>
    Dim rdto_btn_empleado As Integer
    Dim rdto_btn_jefeequipo As Integer
    Dim rdto_btn_supervisor As Integer
    Dim rdto_btn_subasunto As Integer
    Dim rdto_btn_periodo As Integer

    Dim comp_btn_empleado As Integer
    Dim comp_btn_jefeequipo As Integer
    Dim comp_btn_supervisor As Integer
    Dim comp_btn_subasunto As Integer
    Dim comp_btn_periodo As Integer

    Dim rdto_btn_certificado As Integer
    Dim rdto_btn_ejecutado As Integer
    Dim rdto_btn_combinado As Integer
    Dim rdto_btn_comparado As Integer

    Dim rdto_btn_otro As Integer

    ''' <summary>
    ''' This field is separate from the public id_ObraGenerica, so assigning one leaves the other
    ''' unchanged.
    ''' </summary>
    Dim obragenerica As Integer
    ''' <summary>
    ''' The dates are held as String rather than Date, so code that reads them must do any parsing
    ''' or formatting itself.
    ''' </summary>
    Dim f_inicio As String
    Dim f_fin As String
    ''' <summary>
    ''' These fields hold SQL text as plain strings and stay Nothing until they are assigned.
    ''' </summary>
    Dim texto_sql_consulta_seleccionada As String
    Dim texto_sql_datos_ot_intervenida As String
    Dim texto_sql_cuenta_ot As String

    Dim titulo As String

    Dim cnslt_periodo As String
    Dim cnslt_periodo1 As String

End Class
