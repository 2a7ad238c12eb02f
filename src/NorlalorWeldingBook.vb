Imports System.Data.Odbc

Imports Renci.SshNet
Imports System.Net.Sockets

Imports System.IO.Ports


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class NorlalorWeldingBook
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Friend WithEvents DateTimePicker4 As DateTimePicker
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents btnvisor_1 As Button
    Friend WithEvents btndown_1 As Button
    Friend WithEvents btndoc_1 As Button
    Friend WithEvents SplitContainer3 As SplitContainer
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents SplitContainer29 As SplitContainer
    Friend WithEvents SplitContainer28 As SplitContainer
    Friend WithEvents SplitContainer27 As SplitContainer
    Friend WithEvents SplitContainer26 As SplitContainer
    Friend WithEvents SplitContainer25 As SplitContainer
    Friend WithEvents Button40 As Button
    Friend WithEvents SplitContainer24 As SplitContainer
    Friend WithEvents Button39 As Button
    Friend WithEvents SplitContainer23 As SplitContainer
    Friend WithEvents Button36 As Button
    Friend WithEvents SplitContainer22 As SplitContainer
    Friend WithEvents SplitContainer21 As SplitContainer
    Friend WithEvents Button33 As Button
    Friend WithEvents SplitContainer20 As SplitContainer
    Friend WithEvents Button32 As Button
    Friend WithEvents SplitContainer19 As SplitContainer
    Friend WithEvents Button31 As Button
    Friend WithEvents SplitContainer18 As SplitContainer
    Friend WithEvents Button3 As Button
    Friend WithEvents SplitContainer17 As SplitContainer
    Friend WithEvents Button30 As Button
    Friend WithEvents SplitContainer16 As SplitContainer
    Friend WithEvents Button28 As Button
    Friend WithEvents SplitContainer15 As SplitContainer
    Friend WithEvents Button26 As Button
    Friend WithEvents SplitContainer14 As SplitContainer
    Friend WithEvents TextBox9 As TextBox
    Friend WithEvents DateTimePicker3 As DateTimePicker
    Friend WithEvents TextBox8 As TextBox
    Friend WithEvents TextBox7 As TextBox
    Friend WithEvents TextBox6 As TextBox
    Friend WithEvents TextBox5 As TextBox
    Friend WithEvents ComboBox12 As ComboBox
    Friend WithEvents ComboBox11 As ComboBox
    Friend WithEvents ComboBox10 As ComboBox
    Friend WithEvents ComboBox8 As ComboBox
    Friend WithEvents ComboBox7 As ComboBox
    Friend WithEvents ComboBox6 As ComboBox
    Friend WithEvents ComboBox5 As ComboBox
    Friend WithEvents ComboBox4 As ComboBox
    Friend WithEvents ComboBox3 As ComboBox
    Friend WithEvents ComboBox2 As ComboBox
    Friend WithEvents TableLayoutPanel11 As TableLayoutPanel
    Friend WithEvents SplitContainer5 As SplitContainer
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents ComboBox14 As ComboBox
    Friend WithEvents ComboBox13 As ComboBox
    Friend WithEvents ComboBox9 As ComboBox
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents SplitContainer34 As SplitContainer
    Friend WithEvents SplitContainer33 As SplitContainer
    Friend WithEvents SplitContainer32 As SplitContainer
    Friend WithEvents SplitContainer31 As SplitContainer
    Friend WithEvents Button4 As Button
    Friend WithEvents Button6 As Button
    Friend WithEvents Button25 As Button
    Friend WithEvents Button34 As Button
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog


#Region "Declaración de variables"


    ''' <summary>
    ''' Every field in this region starts at its type default until something assigns it: Integer
    ''' fields are 0, and String and DataTable fields are Nothing. Code that reads one before it is
    ''' set gets 0 or Nothing, not an error. The Public fields can also be written by any code
    ''' holding a reference to this form, so their values are not controlled by this class alone.
    ''' </summary>
    Public _auth_id As String
    ''' <summary>
    ''' ArrayList stores its elements as Object, so each permission read back has to be cast to its
    ''' real type, and a wrong cast only fails at run time.
    ''' </summary>
    Public _permisos As ArrayList 'Permisos del usuario actual logeado
    Public asunto_ As String 'variable donde se va a insertar el asunto seleccionado en combobox que se mostrará en pantalla
    Public id_asunto_ As Integer 'variable donde se va a insertar el id del asunto nuevo
    Public id_acceso As Integer 'variable donde se va a insertar el id del asunto seleccionado que se cargará en cada ventana para consultar y escribir valores en las tablas secundarias.
    Public cliente_ As String
    Public id_cliente_ As Integer 'variable donde se va a insertar el id del cliente seleccionado del combobox que se mostrará en pantalla
    Public contrato_ As String
    Public N_ot_ As Integer
    Public id_ObraGenerica As Integer

    ''' <summary>
    ''' These button, lock, screen and print state fields are plain Integers. Nothing in the
    ''' declaration limits them to 0 and 1, so the meaning of any value is set only by the code that
    ''' assigns and tests them.
    ''' </summary>
    Private Btn_Seleccionar_Isometrico As Integer
    Private Btn_Seleccionar_Union As Integer
    Private Btn_Seleccionar_Spool As Integer
    Private Btn_Seleccionar_Linea As Integer
    Private Btn_Seleccionar_Circuito As Integer
    Private btn_seleccionado As Integer
    Private Bloqueo_Seleccionar_Isometrico As Integer
    Private Bloqueo_Seleccionar_Union As Integer
    Private Bloqueo_Seleccionar_Spool As Integer
    Private Bloqueo_Seleccionar_Linea As Integer
    Private Bloqueo_Seleccionar_Circuito As Integer
    Private Bloqueo_seleccionado As Integer
    Private Filtrar_Uniones_Zona As Integer

    Private Id_Informe_laboratorio As Integer 'ID del informe para colocarlo en el combo
    ''' <summary>
    ''' Each Id_ field and its matching Txt_ field are stored separately and nothing ties them
    ''' together. Updating one without the other leaves the id and the text pointing at different
    ''' entries.
    ''' </summary>
    Private Txt_Informe_laboratorio As String 'Texto que se copia del combo del laboratorio
    Private Id_Remesa_laboratorio As Integer 'ID del remesa para colocarlo en el combo
    Private Txt_Remesa_laboratorio As String 'Texto que se copia del combo del laboratorio
    Private Id_laboratorio As Integer 'ID del laboratorio para colocarlo en el combo
    Private Txt_laboratorio As String 'Texto que se copia del combo del laboratorio
    Private Id_colada As Integer 'ID del colada para colocarlo en el combo
    Private Txt_colada As String 'Texto que se copia del combo del colada

    Private resultado_sector As Integer
    Private seleccion_produccion_calidad As Integer
    'variables de actualización tabla isometricos_has_uniones_wps (para que no se actualice nada)

    ''' <summary>
    ''' Both dates are kept as text, not DateTime, so no date is checked when it is assigned.
    ''' Whatever format is stored here is exactly what later code receives.
    ''' </summary>
    Private fecha_fabricacion As String
    Private fecha_soldado As String

    Private texto As String

    Private Ver_Remesa_en_Informe As Integer

#End Region

End Class
