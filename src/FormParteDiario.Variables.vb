' Keeps the form-level state of a daily work-report form: hour counters per hour category,
' selected codes, filter tables and fixed-selection flags shared by the form's other partial
' parts. The constructor builds the designer controls, and Dispose releases the designer's
' component container before the base form cleans up.
Imports MySql.Data.MySqlClient
Imports Renci.SshNet
Imports DataGridViewAutoFilter

Partial Public Class FormParteDiario
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Hour totals, one per category, all starting at zero.
    ''' </summary>
    Public h_normales As Integer = 0, h_extras As Integer = 0, h_nocturnas As Integer = 0, h_adm As Integer = 0, h_festivas As Integer = 0, h_reten As Integer = 0, h_taller As Integer = 0, h_improd As Integer = 0, h_incidencia As Integer = 0, h_tnp As Integer = 0
    ''' <summary>
    ''' These three start at -1 rather than zero, so an unset value differs from every counter
    ''' default.
    ''' </summary>
    Public cod_impro As Integer = -1
    Public motivo_inc As Integer = -1
    Public tnp_ot As Integer = -1

    ' Declarar DataTable a nivel de formulario para almacenar datos filtrados
    Dim todosPartesHoras As New DataTable
    Dim todosPartesConformar As New DataTable
    Dim todosOt_PartesConformar As New DataTable
    Public uno As String = Nothing, dos As String = Nothing, tres As String = Nothing, cuatro As String = Nothing, cinco As String = Nothing, seis As String = Nothing, siete As String = Nothing, ocho As String = Nothing
    ''' <summary>
    ''' Integer flags, all starting at zero.
    ''' </summary>
    Public fijar_asunto As Integer = 0, fijar_subasunto As Integer = 0, fijar_ot As Integer = 0, multiempleado As Integer = 0, fijar_N As Integer = 0, fijar_E As Integer = 0, fijar_T As Integer = 0, fijar_Nc As Integer = 0, fijar_A As Integer = 0, fijar_F As Integer = 0, fijar_R As Integer = 0
    Private Tipo_Hora_Unico As Integer = 0
    Public fijar_cybenor As Integer = 0

    ''' <summary>
    ''' InitializeComponent must run before any code touches the form's controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes base disposal run even if releasing the components throws.
        Try
            ' Managed components are released only on an explicit Dispose call, not during
            ' finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
