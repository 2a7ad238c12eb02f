' Holds the state shared by a Windows Forms form for managing materials: data tables for lookup
' lists, four binding sources, integer flags and selection ids, plus the constructor and the
' dispose logic. The instance field initializers run when the form is created, before the
' constructor body calls InitializeComponent.
Imports MySql.Data.MySqlClient
Imports Microsoft.VisualBasic.FileIO
Imports System.Math
Partial Public Class ControlMateriales
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms

    Dim todoslistaMateriales As New DataTable
    Dim todosTipoMaterialesCliente As New DataTable
    Dim todosTipoUnion As New DataTable
    Dim todosDiametro As New DataTable
    Dim todosDiametro2 As New DataTable
    Dim todosSchedule As New DataTable
    Dim todosRating As New DataTable
    Dim todosClasesMateriales As New DataTable
    Dim todosUnidadesMedida As New DataTable
    Dim bindingsource1 As New BindingSource
    Dim bindingsource2 As New BindingSource
    Dim bindingsource3 As New BindingSource
    Dim bindingsource4 As New BindingSource
    Dim todosListasdeMateriales As New DataTable
    Dim todosListasdeMateriales2nivel As New DataTable

    Public bloqueo_acciones As Integer = 0
    Public todosproveedores As New DataTable
    Public todosRellenarListaMateriales As New DataTable
    Dim seleccion_MTO As Integer = 0
    Dim seleccion_LISTA As Integer = 0
    Dim estado_suministro As Integer = 0
    Dim estado_fabricacion As Integer = 0
    Dim limite_entrega As Integer = 0
    Public TodosDelegaciones As New DataTable
    Public TodosIsometricos As New DataTable
    Public TodosSpool As New DataTable
    Dim id_lista_material_nivel1 As Integer = -1
    Dim id_material_base_datos As Integer = -1
    ''' <summary>
    ''' Evaluated once when the instance is created, so it keeps the value id_cliente had at that
    ''' moment even if id_cliente changes later.
    ''' </summary>
    Public origenlistamateriales As String = id_cliente

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block guarantees the base form still disposes even if disposing the
        ' components container throws.
        Try
            ' Components are released only on an explicit Dispose call, not during finalization,
            ' and only when the container exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
