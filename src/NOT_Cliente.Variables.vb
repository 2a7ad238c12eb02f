' Holds the shared state of a Windows Forms form: DataTables, integer counters and a date
' placeholder used across the class, plus its construction and disposal.
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports Microsoft.Win32
Imports System.Net.Mime
Imports MySqlConnector
Partial Public Class NOT_Cliente
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms

    Public actualizar_not_form_produccion As Integer = 0


    ''' <summary>
    ''' Every table starts empty rather than Nothing, so reading one before it is filled yields zero
    ''' rows.
    ''' </summary>
    Dim tabla As New DataTable
    Dim tabla1 As New DataTable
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


    Dim s0 As Integer = 0

    Dim s1 As Integer = 0
    Dim s2 As Integer = 0
    ''' <summary>
    ''' Holds the literal text "Null", not Nothing, so a check for Nothing never treats it as unset.
    ''' </summary>
    Dim fecha_fin_oculta As String = "Null"

    Dim p1 As Integer = 0

    Public todosnot As New DataTable
    Dim todossubasuntos As New DataTable
    Dim todosclasificacion As New DataTable
    Dim todostipo_actividad As New DataTable
    Dim todostipo_not As New DataTable
    Dim todoslineaContrato As New DataTable
    Dim todossupervisores As New DataTable
    Dim todosprecargartnp As New DataTable
    Dim todosConceptosTipo As New DataTable

    ''' <summary>
    ''' InitializeComponent runs first so the form's controls exist before other members use them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Inside Finally, so the base form is disposed even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
