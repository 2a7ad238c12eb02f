Partial Public Class HomologacionSoldador
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    ''' <summary>
    ''' These tables are created before InitializeComponent runs, so handlers raised during
    ''' initialization never see Nothing.
    ''' </summary>
    Dim Empleado As New DataTable
    Dim TodosEmpleados As New DataTable
    Dim TodosEmpleados2 As New DataTable
    Dim TodosEmpleados3 As New DataTable
    Dim TodosWPS As New DataTable
    Dim TodosDatosWPS As New DataTable
    Dim TodosPQR As New DataTable
    Dim TodosDelegaciones As New DataTable ' (Todas las empresas con su delegación)
    Dim TodosProcesoHomologacion As New DataTable '(Todos registros de la tabla proceso_homologacion)
    Dim TodosLaboratorios As New DataTable '(Todos laboratorios, para elegir en el proc homologacion el que se ha utilizado)
    Dim Todoswpscompatibles As New DataTable '(Esta tabla calcula los wps y pqr compatibles entre si para poder elegir uno para el proceso de homologación)
    Dim TodosHomologacionesSoldador As New DataTable
    Dim DatosTablaDocumentos As New DataTable
    Dim datoswpsfiltrosoldador As New DataTable
    Dim TodosconvocadosProcHomolog As New DataTable
    Dim TodosProcesoHomologacionSoldadores As New DataTable '(Todos registros de la tabla proceso_homologacion_soldadores)
    Dim VerTodos_SoloAlta As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base form is always disposed, even if disposing the
        ' components throws.
        Try
            ' Components are only disposed on an explicit Dispose call, not from the finalizer.
            ' The field stays Nothing when the designer created no components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
