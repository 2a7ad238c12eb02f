' Declares the form's shared state: integer fields for counts, filters, flags and selections, plus
' DataTables created empty with each form instance. The constructor builds the controls, and
' Dispose releases the component container before the base form cleans up.
Imports System.Data.SqlClient
Imports MySqlConnector

Partial Public Class OrdenFabricacionIsometrico
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms

    Dim id_isometrico As Integer = -1
    Dim pz_iguales As Integer = 0
    Dim pz_amedida As Integer = 0
    Dim id_despiece As Integer = -1
    Dim id_elementolista As Integer = -1
    Dim pz_ud_disp As Integer = -1
    Dim pz_resto As Integer = 0
    Dim pz_enteras As Integer = 0
    Dim filtro_asunto As Integer = 0
    Dim filtro_listaMateriales As Integer = 0
    Dim filtro_reservado As Integer = 0
    Dim filtro_disponible As Integer = 0
    Dim ver_orden_fabricacion As Integer = 0
    Dim ver_isometrico As Integer = 0
    Dim ver_spool As Integer = 0
    Dim pintura As Integer = 0
    Dim enviado_a_pintura As Integer = 0
    Dim recibido_de_pintura As Integer = 0
    Dim pintar_en_campo As Integer = 0

    ''' <summary>
    ''' The selection fields start at -1, unlike the counters and flags above, which start at 0.
    ''' </summary>
    Dim sel_tubero1 As Integer = -1
    Dim sel_tubero2 As Integer = -1
    Dim sel_soldador1 As Integer = -1
    Dim sel_soldador2 As Integer = -1
    Dim sel_material1 As Integer = -1
    Dim sel_material2 As Integer = -1
    Dim sel_wps As Integer = -1
    Dim sel_material_aporte As Integer = -1
    Dim sel_colada_mat_aporte As Integer = -1

    ''' <summary>
    ''' Each DataTable is allocated with the form, so code can read one before any rows are loaded
    ''' and find zero rows rather than Nothing.
    ''' </summary>
    Dim todosasuntos As New DataTable
    Dim todoslistaMateriales As New DataTable
    Dim todosDespiece As New DataTable
    Dim todosTuberos As New DataTable
    Dim todosSoldadores As New DataTable
    Dim todosResponsables As New DataTable
    Dim TodosIsometrico As New DataTable
    Dim todosSpool As New DataTable
    Dim todosSpool_id As New DataTable
    Dim todosUnion As New DataTable
    Dim todosUnion_id As New DataTable
    Dim todosDatosUnion As New DataTable
    Dim todosOrdenFabricacion As New DataTable
    ''' <summary>
    ''' These two tables are Public, so code outside this form can read or replace them. The Dim
    ''' fields are private to the form.
    ''' </summary>
    Public todosDatosFabricacionPorUnion As New DataTable
    Public todosDatosSeleccionadosPorUnion As New DataTable
    Dim todosRalPintura As New DataTable

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if disposing the components throws.
        Try
            ' Components are released only when disposing is True and the container exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
