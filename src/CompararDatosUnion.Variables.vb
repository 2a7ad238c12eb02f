' Holds this partial form's shared state (private DataTables, paired integer fields starting at 0
' or -1, and two public DataTables), builds its designer controls in the constructor and releases
' them in Dispose.
Imports MySql.Data.MySqlClient
Imports DataGridViewAutoFilter
Imports System.ComponentModel


Partial Public Class CompararDatosUnion
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms

    Dim datosUnion As New DataTable
    Dim datosAsignacionUnion As New DataTable
    Dim sel_tubero1 As Integer = 0
    Dim sel_tubero2 As Integer = 0
    Dim sel_soldador1 As Integer = 0
    Dim sel_soldador2 As Integer = 0
    Dim sel_material1 As Integer = 0
    Dim sel_material2 As Integer = 0
    Dim sel_wps As Integer = 0
    Dim sel_material_aporte As Integer = 0
    Dim sel_colada_mat_aporte As Integer = 0


    ''' <summary>
    ''' These fields start at -1, unlike the sel_ fields, which start at 0.
    ''' </summary>
    Dim val_tubero1 As Integer = -1
    Dim val_tubero2 As Integer = -1
    Dim val_soldador1 As Integer = -1
    Dim val_soldador2 As Integer = -1
    Dim val_material1 As Integer = -1
    Dim val_material2 As Integer = -1
    Dim val_wps As Integer = -1
    Dim val_material_aporte As Integer = -1
    Dim val_colada_mat_aporte As Integer = -1

    Public todosDatosFabricacionPorUnion As New DataTable
    Public todosDatosSeleccionadosPorUnion As New DataTable

    ''' <summary>
    ''' InitializeComponent runs here so the designer controls exist before any other code uses
    ''' them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if disposing the components throws.
        Try
            ' The components are released only on explicit disposal, and only when the container
            ' exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
