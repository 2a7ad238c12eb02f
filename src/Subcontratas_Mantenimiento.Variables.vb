' Holds the form's shared state: DataTables and a Hashtable, each created empty when the form is
' instantiated, and integer fields starting at zero. Public members can be read or set by any code
' holding the form; those declared with Dim are private to the class. The constructor builds the
' designer controls and the Dispose override releases them.
Partial Public Class Subcontratas_Mantenimiento
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms

    Public filtro_grid As System.Data.DataTable = New System.Data.DataTable
    Public todosnotNueva As System.Data.DataTable = New System.Data.DataTable
    Public todosDatosnotNueva As System.Data.DataTable = New System.Data.DataTable

    Public todossubcontratistas As System.Data.DataTable = New System.Data.DataTable
    Public todosposicion As System.Data.DataTable = New System.Data.DataTable
    Public todosarticulos As System.Data.DataTable = New System.Data.DataTable
    Public todosalias As System.Data.DataTable = New System.Data.DataTable
    Public todosalbaranes As System.Data.DataTable = New System.Data.DataTable
    Public todosidentificador As System.Data.DataTable = New System.Data.DataTable
    Public todosPedidos As System.Data.DataTable = New System.Data.DataTable

    Public LineaAlbaran As System.Data.DataTable = New System.Data.DataTable
    Public todosIncrementos As System.Data.DataTable = New System.Data.DataTable
    Dim todosDiferencias As System.Data.DataTable = New System.Data.DataTable

    Dim dt_temp As System.Data.DataTable = New System.Data.DataTable
    Dim Empleados_ids As Hashtable = New Hashtable
    ''' <summary>
    ''' These integers all start at 0; only the Public ones are reachable from outside the class.
    ''' </summary>
    Public fijar_posicion As Integer = 0
    Public fijar_subcontratista As Integer = 0
    Public fijar_pedido As Integer = 0
    Public fijar_factura As Integer = 0
    Public fijar_articulo As Integer = 0
    Public fijar_albaran As Integer = 0
    Public fijar_cargo_cliente As Integer = 0
    Dim fijar_abierto_cerrado As Integer = 0
    Dim fijar_facturado_nofact As Integer = 0
    Dim fijar_periodo As Integer = 0
    Dim fijar_not As Integer = 0
    Dim accionesAlbaran As Integer = 0
    Dim accionesLineaAlbaran As Integer = 0
    Dim Agrupaciones As Integer = 0
    Dim CargarOT As Integer = 0

    ''' <summary>
    ''' InitializeComponent runs first so the designer-created controls exist before any other form
    ''' code uses them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The component container is disposed only on an explicit Dispose call, when disposing
            ' is True, and only if it exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' In the Finally block, base Form disposal still runs even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
