' Holds the state of a Windows Forms window that works on one client's matters. That state is the
' client id, a text code choosing which set of matters to query, many DataTables for result sets,
' and integer settings for filters and printing. When the form is created, the field initializers
' run first. The constructor then builds the controls, and Dispose frees the designer's components
' before the base form.
Imports MySql.Data.MySqlClient
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports System.Net.Mail
Imports System.Data.Odbc

Partial Public Class Resumen_Asunto
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set once, at construction. IIf evaluates both of its arguments, and a value put into
    ''' cliente_inicio after the form exists does not change this field.
    ''' </summary>
    Dim id_cliente As Integer = IIf(IsNothing(Form_Produccion.id_cliente), cliente_inicio, Form_Produccion.id_cliente)
    Public cliente_inicio As Integer 'variable que contiene cual es el 1 cliente de la consulta hecha
    ''' <summary>
    ''' The Integer -1 is implicitly converted to the string "-1", which is none of the codes 0 to 6
    ''' listed below.
    ''' </summary>
    Dim t_consulta As String = -1
    '0 = todos abiertos
    '1 = todos menos terminado,facturado,cerrado
    '2 = sin aceptar y no firmados
    '3 = Terminado y no firmados
    '4 = terminados y facturados sin cerrar
    '5 = facturados
    '6 = Pdtes_Actualizacion
    Dim tabla01 As New DataTable 'asuntos
    Dim tabla02 As New DataTable
    Dim tabla03 As New DataTable
    Dim tabla04 As New DataTable
    Dim tabla_empl As New DataTable
    Dim tabla05 As New DataTable
    ''' <summary>
    ''' From here through table12 the tables are public, so code outside the form can read or fill
    ''' them directly.
    ''' </summary>
    Public tabla06 As New DataTable
    Public table04 As New DataTable
    Public table02 As New DataTable
    Public table08 As New DataTable
    Public table09 As New DataTable
    Public table10 As New DataTable
    Public table11 As New DataTable
    Public table12 As New DataTable
    Dim tabla07 As New DataTable
    Dim not_administracion As Integer = 0
    Dim tabpage_imporductivos As Integer = 0
    Dim todosEmpleados As New DataTable
    Dim todosEmpleados2 As New DataTable
    Dim todosEmpleados3 As New DataTable
    Dim todosSupervisores3 As New DataTable
    Dim todossubasuntos3 As New DataTable
    Dim todosDiferencias As New DataTable
    Dim dt_temp As New DataTable
    Dim Empleados_ids As New Hashtable
    Dim todossupervisores As New DataTable
    Dim todossubasuntos As New DataTable
    Dim todosAdministracion As New DataTable
    Dim todosAdministracion_1 As New DataTable
    Dim todosLineasContrato As New DataTable
    Dim todosNot As New DataTable
    Dim todosNot2 As New DataTable
    Dim todosNot3 As New DataTable
    Dim todosHorasNorlalorCybenor As New DataTable
    Public todosInfProduccion As New DataTable
    Dim ParteHorasTodosEmpleadosMes As New DataTable
    Dim ParteHorasTodosEmpleadosMesINCIDENCIAS As New DataTable
    Dim ParteHorasTodosEmpleadosMes1 As New DataTable
    Dim ParteHorasTodosEmpleadosMes2 As New DataTable
    Dim TodosImporductivos As New DataTable
    Dim Todos_Empleados_Imporductivos As New DataTable
    Dim Todos_Cod_improd_Imporductivos As New DataTable
    Dim Todos_Not_Imporductivos As New DataTable
    Dim Todos_Partes_presencia As New DataTable
    Dim ResumenHorasDia As New DataTable
    Dim InformeDiarioNot As New DataTable
    Dim InformeDiarioNotfechafin As New DataTable

    Public EjecutadoCertificadolineasContrato As New DataTable
    Public table_desglose_ot As New DataTable
    Dim control_partes_presencia As New DataTable
    Dim cuenta_control_partes_presencia As New DataTable
    Dim control2_partes_presencia As New DataTable
    Dim fijar_partes_presencia_todos As Integer = 0
    Dim fijar_partes_presencia_aceptado As Integer = 0
    Dim fijar_partes_presencia_pte_aceptacion As Integer = 0
    Dim fijar_partes_presencia_terminado As Integer = 0
    Dim fijar_partes_presencia_linea As Integer = 0
    Dim fijar_partes_presencia_certificado As Integer = 0
    Dim fijar_partes_presencia_fecha_fin As Integer = 0
    Dim fijar_partes_presencia_fecha_trabajo As Integer = 0
    Dim fijar_partes_presencia_estado As Integer = 0
    Dim fijar_filtro_ot As Integer = 0
    Dim fijar_filtro_partes_presencia As Integer = 0
    Dim fijar_filtro_partes_presencia_null As Integer = 0


    Dim imprimir_informes_tipo_tarragona As Integer = 0

    Dim todosInfProduccionDiaDia As New DataTable
    Dim todosDiferenciaProdccEjecutado As New DataTable
    ''' <summary>
    ''' Public so other code can set these choices on the form instance before they are used.
    ''' </summary>
    Public fijar_empleado As Integer = 0
    Public fijar_subasunto As Integer = 0
    Public fijar_ot As Integer = 0
    Public empleado_impr As Integer = 0
    ''' <summary>
    ''' Each *_agrupar setting starts at 1, while the matching selection setting starts at 0.
    ''' </summary>
    Public empleado_impr_agrupar As Integer = 1
    Public periodo_impr As Integer = 0
    Public periodo_impr_agrupar As Integer = 1
    Public cod_improductivo_impr As Integer = 0
    Public cod_improductivo_impr_agrupar As Integer = 1
    Public n_ot_impr As Integer = 0
    Public n_ot_impr_agrupar As Integer = 1
    Public top_impr As Integer = 0

    ''' <summary>
    ''' The field initializers above, including id_cliente, run before InitializeComponent creates
    ''' the controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base form is disposed even if disposing the components throws.
        Try
            ' Components are released only on an explicit Dispose (disposing True), and only when
            ' the container was actually created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

End Class
