' Declares the form NOT_Cliente: the controls it holds and the fields that carry its working
' state. Each control is a Friend WithEvents field, so code in the same assembly can reach it, and
' Handles-bound event handlers attach to whichever control instance the field currently holds. Any
' caller can assign the public fields. The private Dim fields are reachable only inside the class.
' Every field starts at its type default, which is Nothing for String, ArrayList and controls and
' 0 for Integer and Decimal.
Imports MySqlConnector
Imports System.ComponentModel
Imports Renci.SshNet
Imports AxAcroPDFLib

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class NOT_Cliente
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Assigning a different control to one of these WithEvents fields detaches Handles-bound
    ''' handlers from the old instance and attaches them to the new one; setting a field to Nothing
    ''' leaves its handlers unattached.
    ''' </summary>
    Friend WithEvents Label8 As Label
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents ComboBox5_1 As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents DateTimePicker1 As DateTimePicker
    Friend WithEvents Label3 As Label
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents Label13 As Label
    Friend WithEvents ComboBox2 As ComboBox
    Friend WithEvents TextBox8 As TextBox
    Friend WithEvents TextBox9 As TextBox
    Friend WithEvents Label17 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Button6 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents Button5 As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents TextBox10 As TextBox
    Friend WithEvents Label15 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents ComboBox4 As ComboBox
    Friend WithEvents TextBox7 As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents TextBox6 As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents ComboBox3 As ComboBox
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents Label21 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents ComboBox10 As ComboBox
    Friend WithEvents ComboBox11 As ComboBox
    Friend WithEvents Label23 As Label
    Friend WithEvents ComboBox12 As ComboBox
    Friend WithEvents Label24 As Label
    Friend WithEvents ComboBox13 As ComboBox
    Friend WithEvents Label25 As Label
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents Button2 As Button
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents Label18 As Label
    Friend WithEvents ComboBox6 As ComboBox
    Friend WithEvents Button3 As Button
    Friend WithEvents ComboBox7 As ComboBox
    Friend WithEvents Label26 As Label
    Friend WithEvents ComboBox16 As ComboBox
    Friend WithEvents Label27 As Label
    Friend WithEvents TextBox5 As TextBox
    Friend WithEvents TextBox11 As TextBox
    Friend WithEvents Label28 As Label
    Friend WithEvents Button7 As Button
    Friend WithEvents Button8 As Button
    Friend WithEvents DataGridView2 As DataGridView
    Friend WithEvents Label29 As Label
    Friend WithEvents ComboBox17 As ComboBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents RadioButton12 As RadioButton
    Friend WithEvents RadioButton13 As RadioButton
    Friend WithEvents RadioButton6 As RadioButton
    Friend WithEvents RadioButton7 As RadioButton
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents RadioButton17 As RadioButton
    Friend WithEvents RadioButton16 As RadioButton
    Friend WithEvents RadioButton5 As RadioButton
    Friend WithEvents RadioButton4 As RadioButton
    Friend WithEvents RadioButton3 As RadioButton
    Friend WithEvents ComboBox14 As ComboBox
    Friend WithEvents Label46 As Label
    Friend WithEvents ComboBox5 As ComboBox
    Friend WithEvents Label45 As Label
    Friend WithEvents RadioButton21 As RadioButton
    Friend WithEvents RadioButton19 As RadioButton
    Friend WithEvents RadioButton20 As RadioButton
    Friend WithEvents Label50 As Label
    Friend WithEvents Label49 As Label
    Friend WithEvents TextBox24 As TextBox
    Friend WithEvents Panel3 As Panel
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents TextBox25 As TextBox
    Friend WithEvents Label51 As Label
    Friend WithEvents Button18 As Button
    Friend WithEvents CheckBox16 As CheckBox
    Friend WithEvents Button50 As Button
    Friend WithEvents Button49 As Button
    Friend WithEvents Button51 As Button
    Friend WithEvents ComboBox21 As ComboBox

    ''' <summary>
    ''' These are plain fields rather than properties, so a caller can overwrite them at any time
    ''' and no code runs when that happens.
    ''' </summary>
    Public _auth_id As String
    ''' <summary>
    ''' ArrayList stores its elements as Object, so values read from it need a cast, and until a
    ''' list is assigned the field is Nothing and calling a member on it throws
    ''' NullReferenceException.
    ''' </summary>
    Public _permisos As ArrayList
    Public asunto_ As String
    Public id_asunto_ As Integer
    Public cliente_ As String
    Public id_cliente_ As Integer
    Public contrato_ As String
    Public N_ot_ As Integer
    Public N_ot_texto As String
    Public id_subasunto As Integer
    Public reapertura_ As String
    Public contrato_valoracion As String
    Public id_not_valoracion As Integer
    Public fecha_valoracion As String
    Public n_ot_parterepsol As String
    Public tag_valor_norravex As String
    Public descripcion_valor_norravex As String
    ''' <summary>
    ''' Decimal keeps base-ten digits exactly, so adding 0.1 and 0.2 hours gives exactly 0.3, where
    ''' Double would give 0.30000000000000004.
    ''' </summary>
    Public total_horas As Decimal
    ''' <summary>
    ''' Dim at class level makes this field Private, and it is a separate variable from the public
    ''' N_ot_ because the trailing underscore makes the names differ, even though Visual Basic
    ''' ignores letter case.
    ''' </summary>
    Dim n_ot As Integer

    ''' <summary>
    ''' These private Integer fields start at 0, so code that reads them before they are assigned
    ''' gets 0 rather than an error.
    ''' </summary>
    Dim tipo_not As Integer
    Dim clasificacion_not As Integer
    Dim id_concepto As Integer

End Class
