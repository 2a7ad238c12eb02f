Imports System.Data
Imports MySqlConnector
Imports DataGridViewAutoFilter
Imports System.Drawing.Drawing2D
Imports System.Deployment.Application
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormParteDiario
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents SplitContainer3 As SplitContainer

    ''' <summary>
    ''' Public fields are visible to other classes, so renaming or retyping one breaks any code that
    ''' sets or reads it.
    ''' </summary>
    Public _auth_id As String
    ''' <summary>
    ''' ArrayList stores its elements as Object, so each one read from it needs a conversion before
    ''' use as a specific type.
    ''' </summary>
    Public _permisos As ArrayList
    Public asunto As Int32
    Public id_cliente As Int32
    Public id_obra_generica As Int32
    ''' <summary>
    ''' Dim at class level declares Private fields, so tb_select, tb_value, fila_parte_horas and
    ''' valor_horas are reachable only from code inside FormParteDiario, across all its partial
    ''' files.
    ''' </summary>
    Dim tb_select As String
    Dim tb_value As String
    Dim fila_parte_horas As Integer
    Public columna_parte_horas As Integer
    Public columna_Seleccionada As Integer
    Dim valor_horas As String
    Public h_extras As Integer
    Public h_nocturnas As Integer
    Public h_adm As Integer
    Public h_festivas As Integer
    Public h_reten As Integer
    Public h_taller As Integer
    Public h_improd As Integer
    Public h_incidencia As Integer
    Public h_tnp As Integer
    ''' <summary>
    ''' This one declaration creates eight separate String fields, each holding Nothing until
    ''' assigned.
    ''' </summary>
    Public dos As String
    Public tres As String
    Public cuatro As String
    Public cinco As String
    Public seis As String
    Public siete As String
    Public ocho As String
    Public fijar_subasunto As Integer
    Public fijar_ot As Integer
    Public multiempleado As Integer
    Public fijar_N As Integer
    Public fijar_E As Integer
    Public fijar_T As Integer
    Public fijar_Nc As Integer
    Public fijar_A As Integer
    Public fijar_F As Integer
    Public fijar_R As Integer

End Class
