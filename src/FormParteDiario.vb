' Declares part of a Windows Forms form class, holding two designer-managed controls and a set of
' public and private state fields, with no methods of its own.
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

    Public _auth_id As String
    ''' <summary>
    ''' As an untyped ArrayList, every element comes back as Object, so code that reads it must cast
    ''' each item.
    ''' </summary>
    Public _permisos As ArrayList
    Public asunto As Int32
    Public id_cliente As Int32
    Public id_obra_generica As Int32
    Dim tb_select As String
    Dim tb_value As String
    Dim fila_parte_horas As Integer
    Public columna_parte_horas As Integer
    Public columna_Seleccionada As Integer
    Dim valor_horas As String

End Class
