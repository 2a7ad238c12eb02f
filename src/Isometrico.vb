' Declares a Windows Forms window class that holds working data as many separate DataTable fields,
' alongside integer counters and flags, BindingSources, Hashtables, ArrayLists and a Conexion
' instance. Field initializers run first, then the constructor calls InitializeComponent, and
' Dispose releases the component container before the base form.
Imports System.Data.OleDb
Imports MySqlConnector
Imports System.Net.Mail
Imports System.Drawing.Printing
Imports System.Security.Cryptography

Partial Public Class Isometrico
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Dim cnx As New Conexion
    ''' <summary>
    ''' In Visual Basic, a multi-variable Dim with As New gives each name its own DataTable
    ''' instance, so these tables never share rows or columns.
    ''' </summary>
    Dim tabla001, tabla002, tabla003, tabla004, tabla005, tabla006 As New DataTable
    ''' <summary>
    ''' As above, each of these names receives a distinct empty DataTable when the form instance is
    ''' created.
    ''' </summary>
    Dim tabla, tabla_b, tabla1, tabla1_b, tabla2, tabla2_1, tabla2_2, tabla2_3, tabla3, tabla4, tabla4_1, tabla4_2,
        tabla4_3, tabla5, tabla6, tabla6_1, tabla7, tabla7_1, tabla8, tabla8_1, tabla9, tabla9_1, tabla10, tabla11,
        tabla12, tabla13, tabla14, tabla15, tabla15_1, tabla16, tabla17, tabla18, tabla19, tabla20, tabla21, tabla22,
        tabla23, tabla23_1, tabla23_2, tabla23_3, tabla23_4, tabla23_5, tabla23_6, tabla23_7, tabla23_8, tabla23_9,
        tabla23_10, tabla23_11, tabla23_12, tabla24, tabla25, tabla26, tabla27, tabla28, tabla28_1, tabla28_2, tabla29,
        tabla29_1, tabla29_2, tabla30, tabla31, tabla32, tabla33, tabla34, tabla35, tabla36, tabla37, tabla38, tabla39,
        tabla39_1, tabla40, tabla41, tabla42, tabla44, tabla45, tabla46, tabla47, tabla47_1, tabla47_2, tabla47_3,
        tabla48, tabla49, tabla49_1, tabla49_2, tabla49_3, tabla50, tabla50_1, tabla51, tabla52, tabla53, tabla54,
        tabla55 As New DataTable

    Dim tabla56, tabla56_1, tabla56_2, tabla56_3, tabla56_4, tabla57, tabla58, tabla59, tabla60, tabla61, tabla62,
        tabla63, tabla64, tabla65, tabla66, tabla67, tabla68, tabla69, tabla70, tabla71, tabla72, tabla73, tabla74,
        tabla75, tabla76,
        tabla77 As New DataTable

    ''' <summary>
    ''' Public, so code outside the form can read or replace this table directly.
    ''' </summary>
    Public tabla03 As New DataTable
    Public tabla04 As New DataTable

    ''' <summary>
    ''' These counters and the cod_ fields start at zero explicitly, which matches the Integer
    ''' default.
    ''' </summary>
    Dim s0 As Integer = 0
    Dim s1 As Integer = 0
    Dim s2 As Integer = 0
    Dim s3 As Integer = 0
    Dim s4 As Integer = 0
    Dim s5 As Integer = 0
    Dim s6 As Integer = 0
    Dim s7 As Integer = 0
    Dim s8 As Integer = 0
    Dim s9 As Integer = 0
    Dim s10 As Integer = 0
    Dim s11 As Integer = 0
    Dim cod_01 As Integer = 0
    Dim cod_02 As Integer = 0
    Dim cod_03 As Integer = 0
    Dim cod_04 As Integer = 0
    Dim cod_05 As Integer = 0
    Dim cod_06 As Integer = 0
    Dim cod_07 As Integer = 0
    Dim cod_08 As Integer = 0

    ''' <summary>
    ''' Public and uninitialized, so it holds 0 until other code assigns it.
    ''' </summary>
    Public id_cliente As Integer
    Public _obra_generica As Integer
    Public id_acceso As Integer
    Dim _id_imprimir_remesa As Integer
    ''' <summary>
    ''' Integer flags here start at 0.
    ''' </summary>
    Dim activar_ubicacion As Integer = 0
    Dim bindingsource_6 As New BindingSource
    Private guardar_rechazos As Integer = 0
    ''' <summary>
    ''' Hashtable keys and values are untyped Object, so readers must cast what they retrieve.
    ''' </summary>
    Dim ht As New Hashtable
    Dim ht2 As New Hashtable

    Dim cambio As Integer = 0

    Dim valor_fabricacion_modificado As Integer = 0

    Dim todosEmpleados1 As New DataTable
    Dim todosEmpleados2 As New DataTable
    Dim todosIngenieria As New DataTable

    Dim todosstandart As New DataTable
    Dim todosclass As New DataTable
    Dim todos_name As New DataTable
    Dim todos_name2 As New DataTable
    Dim todos_nameinversa As New DataTable

    Dim todoselementos As New DataTable
    Dim todosvariantes As New DataTable
    Dim todosVariables As New DataTable
    Dim todoselementosSoportes As New DataTable

    Dim todosDatosSoportesProyecto As New DataTable
    Dim todosDatosSoportesProyecto2 As New DataTable
    Dim todosSoportesProyecto As New DataTable
    Dim todosDatosSoportesProyectoRevision_n As New DataTable

    Dim todosdatosfabricacion As New DataTable
    Dim todosIsometricosPrioridad As New DataTable
    Dim todosZonasPrioridad As New DataTable
    Dim todosTipoSoportePrioridad As New DataTable

    Dim DatosOrdenFabricacion As New DataTable
    Dim todosOrdenFabricacion As New DataTable
    Dim todosDelegaciones As New DataTable

    Public todosExcelNuevaPlantilla As New DataTable
    Dim todosLineas As New DataTable
    Dim todosProntuario As New DataTable
    Dim ElementosNuevoSoporte As New DataTable
    Dim todosDiametrosPlanillas As New DataTable

    Public todosproveedores As New DataTable

    ''' <summary>
    ''' ArrayList holds untyped Object entries.
    ''' </summary>
    Dim elemento_a_pesar As New ArrayList
    Dim total_peso_elemento As New ArrayList

    Dim todosIsometricos As New DataTable
    Dim DesgloseIsometricos As New DataTable
    Dim DesgloseIsometricosRev As New DataTable
    Dim DesgloseIsometricosRevFiltros As New DataTable

    Dim todoslistaMateriales As New DataTable
    Dim todosTipoMaterialesCliente As New DataTable
    Dim todosTipoUnion As New DataTable
    Dim todosDiametro As New DataTable
    Dim todosSchedule As New DataTable
    Dim todosRating As New DataTable
    Dim todosClasesMateriales As New DataTable
    Dim todosUnidadesMedida As New DataTable

    Dim bindingsource1 As New BindingSource
    Dim bindingsource2 As New BindingSource
    Dim bindingsource3 As New BindingSource

    Dim todosListasdeMateriales As New DataTable
    Dim todosListasdeMateriales2nivel As New DataTable

    ''' <summary>
    ''' Public, so other code can set this value; it starts at 0.
    ''' </summary>
    Public bloqueo_acciones As Integer = 0

    ''' <summary>
    ''' Field initializers run in declaration order before the constructor body, while id_cliente is
    ''' still 0. The Integer is therefore converted once to the string "0". Assigning id_cliente
    ''' later does not change this value.
    ''' </summary>
    Public origenlistamateriales As String = id_cliente

    ''' <summary>
    ''' All field initializers above have already run when InitializeComponent is called, so they
    ''' cannot refer to designer-created controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block guarantees that the base form's Dispose runs even if disposing the
        ' component container throws.
        Try
            ' components stays Nothing when no container was created, and it is disposed only on
            ' an explicit Dispose call, not during finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Letting the base class dispose last releases the form's own handle and controls
            ' after the contained components.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
