Imports MySqlConnector
Imports System.Math

Imports System.Net.NetworkInformation
Imports System.Security.Cryptography
Imports DataGridViewAutoFilter
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Mail
Imports System.Security.Principal

Imports System.Resources
Imports System.IO.Compression
Imports System.Diagnostics.Eventing


Partial Public Class NorlalorWeldingBook
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms

    Dim Tipo_Ensayo_Seleccionado As Integer = 1 'variable para saber que tipo de ensayo, si es de control o de destructivo
    Dim Tipo_Material_RU_Seleccionado As Integer = -1 'variable para saber que tipo de material hay, es decir, que sea de tuberia o accesórios
    Dim Tipo_union_RU_Seleccionado As Integer = -1 'variable para determinar que material hay seleccionado para poder hacer los cambios necesarios

    Dim AccionesEND As Integer = 0 'variable que precisa mas información al usuario sobre la accion que se está tomando, como añadir una union para END
    Dim Btn_Crear_union As Integer = 0 'variable para saber si ha salido de la configuracion normalmente
    Dim Btn_Configurar_union As Integer = 0 'variable para saber si se ha dado al boton de configurar o no
    Dim cantidad As Integer = 0
    Dim inicial As Integer = 1
    Dim seleccionar_zona As Integer = -1

    ''' <summary>
    ''' Only Pantalla_Union starts at 1, so at start-up the union screen is the one flagged.
    ''' </summary>
    Dim Pantalla_Isometrico As Integer = 0 'variables para saber que pantalla esta activa
    Dim Pantalla_Union As Integer = 1 'variables para saber que pantalla esta activa
    Dim Pantalla_Spool As Integer = 0 'variables para saber que pantalla esta activa
    Dim Pantalla_Linea As Integer = 0 'variables para saber que pantalla esta activa
    Dim Pantalla_circuito As Integer = 0 'variables para saber que pantalla esta activa

    Dim imprimir_NormalReducido As Integer = 0 'valor que da, de si el isometrico es de Def normal (0) o reducido (1).
    Dim imprimir_IsoCircuitoLineaSpool As Integer = 0 'valor que da, para saber si el documento pertenece al listado de isometricos (0), listado de circuitos (1), listado de Lineas (2) o listado de Spool (3)

    ''' <summary>
    ''' Every table is created with the form. Each starts empty, with no columns, instead of
    ''' Nothing, so code that reads one before it is filled finds no rows rather than failing.
    ''' </summary>
    Dim todosCategoria As New DataTable
    Dim todosServicio As New DataTable
    Dim todosEspecificacion As New DataTable
    Dim todosMaterial As New DataTable
    Dim todosDiametro As New DataTable
    Dim todosHoja As New DataTable
    Dim todosLinea As New DataTable
    Dim todosModulo As New DataTable
    Dim todosRating As New DataTable
    Dim todosSchedule As New DataTable
    Dim todosSystem As New DataTable
    Dim todosTipoUnion As New DataTable
    Dim todosUnidad As New DataTable
    Dim todoszona_trabajo As New DataTable
    Dim todosWPS As New DataTable
    Dim todosCircuito As New DataTable
    Dim todosSpool As New DataTable
    Dim todosColadas1 As New DataTable
    Dim todosColadas2 As New DataTable
    Dim todosColadasMaporte As New DataTable

    Dim DesgloseIsometricos As New DataTable  'Datos del isometrico de la Tabla Isometrico variable que se usa en la pestaña de entregado isometricos para actualizarlo
    Dim DesgloseIsometricosRevFiltros As New DataTable
    Dim cons_isometr As New DataTable ' variable para lo que se usa con el rev_filtros mas abajo
    Dim datosIsometrico As New DataTable   'Datos de Radiografias externalizadas
    Dim datosuniones As New DataTable   'Datos de Radiografias externalizadas
    Dim TLP_unionesIsometrico As New DataTable   ' DatosIsmetricoRadiografias que hace la consulta a la tabla uniones
    Dim TLP_unionesIsometricoFiltrada As New DataTable   ' que hace la consulta a la tabla uniones
    Dim TLP_ensayos As New DataTable   ' variable con todos los ensayos del isometrico

    Dim TodosTiposUnion As New DataTable   ' Crea un data table para guardar todos los tipos de union y poder añadir una union a un isométrico

    Dim TodosUnionesTotalesRequeridas As New DataTable 'Columna que se irá llenando con todas las uniones que se saquen de cada isométrico, ya sean provisionales o entregadas
    Dim TodosUnionesTotalesfabricadas As New DataTable
    Dim TodosLaboratorios As New DataTable ' Columna que se irá llenando con todos los laboratorios que se saquen de cada isométrico, ya sean provisionales o entregadas
    Dim TodosRemesas As New DataTable
    Dim TodosInformes As New DataTable
    Dim TodosFechasEnd As New DataTable
    Dim DatosTablaDocumentos As New DataTable

    Dim existe_Rechazo As New DataTable   'guarda el dato para ver si tiene piezas marcadas como rechazo

    Dim asuntosvisibles As New DataTable
    Dim TodosPruebaCircuitos As New DataTable
    Dim UnionesIsometricoDuplicado As New DataTable

    Dim datoscircuitos As New DataTable
    Dim datoscircuitos1 As New DataTable
    Dim todosPiezas1 As New DataTable
    Dim todosPiezas2 As New DataTable
    Dim todosTipoAislamiento As New DataTable
    Dim todosEspesorAislamiento As New DataTable

    Dim todosSecEjecucion As New DataTable
    Dim todosTipoConexionUnion As New DataTable
    Dim todosUnionCritica As New DataTable

    ''' <summary>
    ''' A new Point is (0, 0) until a first position is stored.
    ''' </summary>
    Private mPrevPan1Pos As New Point
    Dim todosEmpleados1 As New DataTable
    Dim todosEmpleados2 As New DataTable
    Dim todosEmpleados3 As New DataTable

    ''' <summary>
    ''' vbNullString is a Nothing string, not "". VB's = operator still treats it as equal to "",
    ''' but calling a String method on it throws.
    ''' </summary>
    Dim ventana As String = vbNullString
    Dim resultado_provisional As String = vbNullString
    Dim resultado_aceptado_noac As String = vbNullString
    Dim placas As Integer = 0
    Dim sector As String = vbNullString
    Dim sector_inicio As String = vbNullString
    Dim sector_fin As String = vbNullString

    Dim calidad_porduccion As Integer = 100

    ''' <summary>
    ''' All of these start at -1. The Public ones can be written from outside this form, so their
    ''' value may change without any code in this class running.
    ''' </summary>
    Public pr_colada1 As Integer = -1
    Public pr_colada2 As Integer = -1
    Public pr_coladamaporte As Integer = -1
    Public pr_wps As Integer = -1
    Dim pr_tubero As Integer = -1
    Dim pr_soldador1 As Integer = -1
    Dim pr_soldador2 As Integer = -1
    Dim eliminarproduccion As Integer = -1
    Public cofigurar_diametro As Integer = -1
    Dim cofigurar_tipounion As Integer = -1
    Dim cofigurar_ubicacion As Integer = -1
    Public cofigurar_schedule As Integer = -1
    Public cofigurar_rating As Integer = -1
    Dim cofigurar_material As Integer = -1
    Public cofigurar_spool As Integer = -1
    Dim cofigurar_circuito As Integer = -1
    Public cofigurar_Tie_in As Integer = -1
    Public cofigurar_Pieza1 As Integer = -1 'Integer
    Public cofigurar_Pieza2 As Integer = -1 'Integer
    Public cofigurar_UnionCritica As Integer = -1
    Public cofigurar_TipoConexionUnion As Integer = -1
    Public cofigurar_observaciones As Integer = -1
    Dim resultado_prueba_circuito As Integer = -1
    Dim pdf_para_borrar As String = vbNullString

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components is only created when the designer needs it, so it can be Nothing. When
            ' disposing is False the call comes from finalization, and managed components must not
            ' be touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
