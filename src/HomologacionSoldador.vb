' Declares a Windows Forms form partial class: its buttons, text boxes, split containers, a table
' layout panel, a background worker and a folder browser dialog, plus fields holding selection
' state. Public fields can be written by any code that holds the form, while the private fields
' are reachable only from this class's other partial parts.
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports System.Net.Mime.MediaTypeNames
Imports System.Security.Cryptography.X509Certificates
Imports System.CodeDom
Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class HomologacionSoldador
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared without an initializer, so it stays Nothing until some code in the class assigns a
    ''' container.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' With WithEvents, Handles clauses can attach to this worker, and assigning a new instance
    ''' moves those handlers to it.
    ''' </summary>
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnvisor_5 As Button
    Friend WithEvents btndown_5 As Button
    Friend WithEvents btndoc_5 As Button
    Friend WithEvents SplitContainer9 As SplitContainer
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents Button14 As Button
    Friend WithEvents Button13 As Button
    Friend WithEvents Button12 As Button
    Friend WithEvents Button11 As Button
    Friend WithEvents Button8 As Button
    Friend WithEvents Button7 As Button
    Friend WithEvents TextBox13 As TextBox
    Friend WithEvents TextBox12 As TextBox
    Friend WithEvents TextBox11 As TextBox
    Friend WithEvents TextBox10 As TextBox
    Friend WithEvents TextBox9 As TextBox
    Friend WithEvents TextBox8 As TextBox
    Friend WithEvents Button15 As Button
    Friend WithEvents SplitContainer10 As SplitContainer
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents Button16 As Button
    Friend WithEvents Button17 As Button
    Friend WithEvents Button18 As Button

    ''' <summary>
    ''' These public fields carry no validation, so callers must set meaningful values themselves;
    ''' until then numbers read 0 and strings read Nothing.
    ''' </summary>
    Public _auth_id As String
    Public _permisos As ArrayList
    Public asunto_ As String
    Public id_asunto_ As Integer
    Public id_acceso As Integer
    Public cliente_ As String
    Public id_cliente_ As Integer
    Public contrato_ As String
    Public N_ot_ As Integer
    Public id_ObraGenerica As Integer
    Private idwps As Integer
    Private txtwps As String
    Private idprocesoshomolog As Integer
    Private txtprocesoshomolog As String
    Private idpqr As Integer
    Private txtpqr As String
    Private iddelegacion As Integer
    Private txtdelegacion As String
    Private idlaboratorio As Integer
    Private txtlaboratorio As String
    Private idsolicitadopor As Integer
    Private wps_material1 As Integer
    Private wps_p1 As Integer
    Private wps_gtaw As String
    Private wps_smaw As String
    Private wps_tipounion As Integer
    Private wps_diseno As Integer
    ''' <summary>
    ''' Unlike the Integer fields around them, these two keep fractional values, defaulting to 0D.
    ''' </summary>
    Private wps_espesor1 As Decimal
    Private wps_espesor2 As Decimal
    Private wps_espesort As Integer
    Private wps_p2 As Integer
    Private wps_material2 As Integer
    Private convocadosProcHomolog As Integer
    ''' <summary>
    ''' Reads Nothing until assigned, so callers should test for Nothing before using it as a path.
    ''' </summary>
    Private pdf_para_borrar As String
End Class
