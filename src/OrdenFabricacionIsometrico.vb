' Holds the designer-declared controls of a Windows Forms form together with the state fields its
' code works with. Each control is declared WithEvents, so event procedures can bind to it through
' Handles clauses. The public integer fields and the permission list can be set by whoever creates
' the form before it is shown. The private Decimal and Integer fields keep values between event
' calls instead of passing them as arguments.
Imports MySql.Data.MySqlClient
Imports Renci.SshNet.Common
Imports System.Net.Mail
Imports Renci.SshNet
Imports System.Math
Imports System.Drawing.Printing
Imports DataGridViewAutoFilter
Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class OrdenFabricacionIsometrico
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' A WithEvents field is wrapped in a property, so assigning a new control instance to it moves
    ''' any Handles-bound event procedures to the new object.
    ''' </summary>
    Friend WithEvents SplitContainer9 As System.Windows.Forms.SplitContainer
    Friend WithEvents Button28 As System.Windows.Forms.Button
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Button27 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents SplitContainer10 As System.Windows.Forms.SplitContainer
    Friend WithEvents TableLayoutPanel8 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Button31 As System.Windows.Forms.Button
    Friend WithEvents Button30 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents ComboBox12 As System.Windows.Forms.ComboBox
    Friend WithEvents Button29 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button23 As System.Windows.Forms.Button
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Button32 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Button33 As System.Windows.Forms.Button
    Friend WithEvents Button35 As System.Windows.Forms.Button
    Friend WithEvents Button34 As System.Windows.Forms.Button
    Friend WithEvents ComboBox13 As System.Windows.Forms.ComboBox
    Friend WithEvents Button36 As System.Windows.Forms.Button
    Friend WithEvents Button37 As System.Windows.Forms.Button
    Friend WithEvents ComboBox14 As System.Windows.Forms.ComboBox
    Friend WithEvents Button38 As System.Windows.Forms.Button
    Friend WithEvents Button39 As System.Windows.Forms.Button
    Friend WithEvents Button40 As System.Windows.Forms.Button
    Friend WithEvents Button42 As System.Windows.Forms.Button
    Friend WithEvents Button41 As System.Windows.Forms.Button
    Friend WithEvents ComboBox15 As System.Windows.Forms.ComboBox
    Friend WithEvents Button44 As System.Windows.Forms.Button
    Friend WithEvents ComboBox16 As System.Windows.Forms.ComboBox
    Friend WithEvents Button43 As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel9 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button46 As System.Windows.Forms.Button
    Friend WithEvents Button45 As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' Integer fields start at 0 until assigned, so code that reads them before they are set gets 0
    ''' rather than an error.
    ''' </summary>
    Public _obra_generica As Integer
    Public id_asunto As Integer
    Public _auth_id As Integer
    Public id_cliente As Integer
    Public id_acceso As Integer
    ''' <summary>
    ''' The ArrayList is Nothing until it is assigned, and its items are typed as Object, so each
    ''' read needs a cast or late binding.
    ''' </summary>
    Public _permisos As ArrayList
    Private id_spool As Integer
    ''' <summary>
    ''' Decimal stores values in base ten, so repeated subtractions and sums among these fields do
    ''' not build up the binary rounding error that Double would.
    ''' </summary>
    Private nueva_pz As Decimal
    Private ud_disponible As Decimal
    Private estandar As Decimal
    Private largo As Decimal
    Private resto As Decimal
    Private ult_resto As Decimal
    Private id_produccion_iso As Integer
    Private id_union As Integer
    ''' <summary>
    ''' This field starts as Nothing; the VB = operator treats Nothing as equal to an empty string,
    ''' but calling a String method on it throws.
    ''' </summary>
    Private estado As String
    Private filtro_TodosDatosUnion As Integer
End Class
