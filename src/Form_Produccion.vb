' Declares part of a Windows Forms form. The constructor builds the form's controls, and Dispose
' releases the designer component container before the base form is disposed. The many form-level
' fields hold state shared by the form's other members: empty DataTables, Hashtables and an
' ArrayList, counters starting at 0, and markers starting at -1. The Public fields can also be
' read or set from outside the form.
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports MySql.Data.MySqlClient 'referencia necesaria para conectar a DDBB 
Partial Public Class Form_Produccion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Calls InitializeComponent first so the controls exist before any other code uses them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even if disposing the components throws.
        Try
            ' Components are released only on explicit disposal (disposing True), and only if the
            ' container was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Dim p1 As Integer = 0
    ''' <summary>
    ''' Each table is created empty when the form is constructed, so reading one before it is filled
    ''' gives zero rows rather than Nothing.
    ''' </summary>
    Dim tabla As New DataTable
    Public tabla1 As New DataTable
    Dim tabla2 As New DataTable
    Dim tabla3 As New DataTable
    Dim tabla4 As New DataTable
    Dim tabla5 As New DataTable
    Dim tabla6 As New DataTable
    Dim tabla7 As New DataTable
    Dim tabla8 As New DataTable
    Dim tabla9 As New DataTable
    Dim tabla10 As New DataTable
    Dim tabla11 As New DataTable
    Dim tabla12 As New DataTable
    Public tabla13 As New DataTable
    Dim tabla14 As New DataTable
    Dim tabla15 As New DataTable
    Dim tabla16 As New DataTable
    Dim tabla17 As New DataTable
    Dim tabla18 As New DataTable
    Dim tabla19 As New DataTable
    Dim cuenta_empleados As New ArrayList
    ''' <summary>
    ''' The identifier and date strings stay Nothing until some code assigns them.
    ''' </summary>
    Dim id_contrato As String = Nothing
    Dim id_hist_picaje As String = Nothing
    Dim id_tipohora_novita As Integer = 0
    Dim subasunto_picaje As Integer = 0
    Dim f_picaje As String = Nothing
    Dim id_parte_hora As Integer = 0
    Public guardar_Cybenor As Integer = 0
    Public consulta_combobox5 As Integer = 0
    ''' <summary>
    ''' Starts at -1, unlike the integer fields around it that start at 0.
    ''' </summary>
    Public valor_combobox5 As Integer = -1
    ''' <summary>
    ''' Declared as Long rather than Integer, and starts at -1.
    ''' </summary>
    Public id_not_nuevo_alta_ As Long = -1
    Dim loto As Integer = 0
    Dim observ_improductivos As String = Nothing
    Dim Resumen_not As New DataTable
    Dim Resumen_horas As New DataTable
    Dim Resumen_importe As New DataTable
    Dim todosEmpleados As New DataTable
    Dim todosEmpleados1 As New DataTable
    Dim todosEmpleados2 As New DataTable
    Dim todosEmpleadosMultiples As New DataTable
    Dim todosEmpleadosObraGenerica As New DataTable
    Dim Empleados_ids As New Hashtable
    Public todosnot As New DataTable
    Dim Not_ids As New Hashtable
    Public todosnotNueva As New DataTable
    Dim todostipoHoraNorravex As New DataTable
    Dim todostipoImproductivos As New DataTable
    Dim todoslineaContrato As New DataTable
    Dim todossupervisores As New DataTable
    Dim TodosUltimoDiaTrabajado As New DataTable
    Dim TodosEmpleadosJefeEquipoDia As New DataTable
    Dim TodosHorasEmpleadosDia As New DataTable
    Dim TodosHoraspreciario As New DataTable
    Dim TodosDocumentosOt As New DataTable
    Dim todosDocumentosSubidosOt As New DataTable
    Dim todosConceptosTipo As New DataTable
    Public tablaceretificaciones As New DataTable
    ''' <summary>
    ''' Publicly writable hour counters, each starting at 0.
    ''' </summary>
    Public h_normales As Integer = 0
    Public h_extras As Integer = 0
    Public h_nocturnas As Integer = 0
    Public h_adm As Integer = 0
    Public h_festivas As Integer = 0
    Public h_reten As Integer = 0
    Public h_taller As Integer = 0
    Public h_improd As Integer = 0
    Public h_incidencia As Integer = 0
    Public h_tnp As Integer = 0
    ''' <summary>
    ''' These three selectors start at -1, not 0.
    ''' </summary>
    Public cod_impro As Integer = -1
    Public motivo_inc As Integer = -1
    Public tnp_ot As Integer = -1
    Dim todosPartesHoras As New DataTable
    Dim todosPartesConformar As New DataTable
    Dim todosOt_PartesConformar As New DataTable
    ''' <summary>
    ''' Declares eight public strings in one statement, and each starts as Nothing.
    ''' </summary>
    Public uno, dos, tres, cuatro, cinco, seis, siete, ocho As String
End Class
