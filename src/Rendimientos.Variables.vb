' Holds the form-level state of the Rendimientos form: selection indices that start at -1,
' DataTables created empty, string fields that start empty, and the constructor and Dispose
' override.
Imports System.ComponentModel
Imports AxAcroPDFLib
Imports DataGridViewAutoFilter
Partial Public Class Rendimientos
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms

    Dim rdto_btn_seleccionado As Integer = -1
    Dim comp_btn_seleccionado As Integer = -1
    Dim rdto_btn_consultaEconomica As Integer = -1
    ''' <summary>
    ''' Each DataTable is built by its field initializer, which runs before the constructor body, so
    ''' it already exists when InitializeComponent runs.
    ''' </summary>
    Dim ConsultaCompleta As New DataTable
    Dim ConsultaEconomica As New DataTable
    Dim ConsultaGetSeleccionada As New DataTable
    Dim ConsultaGetDatosEmpleado As New DataTable
    Dim ConsultaGetDatosenDias As New DataTable
    Dim ConsultaGetDatosenHoras As New DataTable
    Dim ConsultaAgrupada As New DataTable
    Dim resultado_ot_intervenida As New DataTable
    Dim resultadoAgruparConsultaEconomica As New DataTable

    Dim DatosOtIntervenidas As New DataTable
    Dim ResumenCuentaOT As New DataTable

    Dim consultadatosseleccionados As New DataTable
    Dim consultadatosotintervenidas As New DataTable
    Dim consultacuentaot As New DataTable

    Dim datos_ind_rendimiento As New DataTable

    Dim cnslt_filtro As String = ""
    Dim cnslt_filtro2 As String = ""
    Dim cnslt_filtro3 As String = ""


    Dim cnslt_cert_ejec As String = ""
    Dim cnslt_porOT As String = ""
    Dim cnslt_porOT1 As String = ""
    Dim cnslt_comparar As String = ""
    Dim cnslt_comparar2 As String = ""
    Dim cnslt_comparar3 As String = ""

    Dim tb_resultadoporot As New DataTable
    Dim tb_resultadocomparado As New DataTable
    ''' <summary>
    ''' Unlike the other tables, this one is Public, so it can be read from outside the form.
    ''' </summary>
    Public tb_resultado As New DataTable

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only when disposing is True, meaning Dispose was called
            ' explicitly rather than from finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
