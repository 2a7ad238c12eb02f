' Declares, as a Partial class, a Windows Forms form's controls and a set of fields that other
' code can read or write. The DesignerGenerated attribute and the components container tie the
' class to the Forms designer. No code here assigns or reads the fields, so their values depend
' entirely on whatever code sets them.
Imports System.Data.Common
Imports VB = Microsoft.VisualBasic
Imports System.Data
Imports System.Drawing.Printing
Imports DataGridViewAutoFilter

Imports MySqlConnector
Imports Renci.SshNet
Imports System.Windows
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Runtime.CompilerServices
Imports System.Collections.Specialized.BitVector32
Imports System.Windows.Forms
Imports System.Drawing.Imaging
Imports System.Net.NetworkInformation

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Subcontratas_Mantenimiento
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods of this class attach to these controls' events with a Handles
    ''' clause; dropping WithEvents from a control would break any such clause. Friend scope makes
    ''' every control reachable from code in the same assembly.
    ''' </summary>
    Friend WithEvents SplitContainer26 As SplitContainer
    Friend WithEvents Button32 As Button
    Friend WithEvents SplitContainer27 As SplitContainer
    Friend WithEvents SplitContainer28 As SplitContainer
    Friend WithEvents Panel7 As Panel
    Friend WithEvents Label12 As Label
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBox7 As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Button2 As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents SplitContainer11 As SplitContainer
    Friend WithEvents SplitContainer5 As SplitContainer
    Friend WithEvents Button16 As Button
    Friend WithEvents DateTimePicker7 As DateTimePicker
    Friend WithEvents DateTimePicker6 As DateTimePicker
    Friend WithEvents Label10 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents Button9 As Button
    Friend WithEvents Button20 As Button
    Friend WithEvents Button29 As Button
    Friend WithEvents Button5 As Button
    Friend WithEvents Button22 As Button
    Friend WithEvents Button18 As Button
    Friend WithEvents Button33 As Button
    Friend WithEvents Button28 As Button
    Friend WithEvents Button24 As Button
    Friend WithEvents Panel2 As Panel
    Friend WithEvents TextBox16 As TextBox
    Friend WithEvents TextBox10 As TextBox
    Friend WithEvents TextBox9 As TextBox
    Friend WithEvents TextBox18 As TextBox
    Friend WithEvents TextBox19 As TextBox
    Friend WithEvents TextBox20 As TextBox
    Friend WithEvents TextBox44 As TextBox
    Friend WithEvents TextBox43 As TextBox
    Friend WithEvents TextBox42 As TextBox
    Friend WithEvents TextBox41 As TextBox
    Friend WithEvents TextBox34 As TextBox
    Friend WithEvents TextBox33 As TextBox
    Friend WithEvents TextBox32 As TextBox
    Friend WithEvents TextBox31 As TextBox
    Friend WithEvents TextBox30 As TextBox
    Friend WithEvents TextBox29 As TextBox
    Friend WithEvents TextBox28 As TextBox
    Friend WithEvents TextBox27 As TextBox
    Friend WithEvents TextBox54 As TextBox
    Friend WithEvents TextBox53 As TextBox
    Friend WithEvents TextBox51 As TextBox
    Friend WithEvents TextBox52 As TextBox
    Friend WithEvents TextBox49 As TextBox
    Friend WithEvents TextBox50 As TextBox
    Friend WithEvents TextBox48 As TextBox
    Friend WithEvents TextBox47 As TextBox
    Friend WithEvents TextBox46 As TextBox
    Friend WithEvents TextBox45 As TextBox
    Friend WithEvents DataGridView1 As DataGridView

    ''' <summary>
    ''' Public fields with no property wrapper, so any caller can overwrite them at any time; the
    ''' String ones hold Nothing until assigned.
    ''' </summary>
    Public _auth_id As String
    ''' <summary>
    ''' ArrayList stores Object items, so anything read from it needs a cast or late-bound use.
    ''' </summary>
    Public _permisos As ArrayList

    Public asunto_ As String
    ''' <summary>
    ''' Integer fields start at zero, so a zero here cannot be told apart from a value that was
    ''' never set.
    ''' </summary>
    Public id_asunto_ As Integer
    Public cliente_ As String
    Public id_cliente_ As Integer
    Public contrato_ As String
    Public N_ot_ As Integer


    ''' <summary>
    ''' Private, so only code inside this class can set these; both stay zero until it does.
    ''' </summary>
    Private id_articulo_albaran_seleccionado As Integer
    Private id_albaran_seleccionado As Integer

    Public accionAlias As Integer

    ''' <summary>
    ''' Held as a String rather than a DateTime, so any date arithmetic or comparison must parse it
    ''' first.
    ''' </summary>
    Private fecha_desmontaje As String


    ''' <summary>
    ''' Point is a structure, so this starts as (0, 0) rather than Nothing.
    ''' </summary>
    Private mPrevPan1Pos As Point

End Class
