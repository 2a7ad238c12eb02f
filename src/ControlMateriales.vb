' Declares the controls of a Windows Forms window as WithEvents fields, along with a handful of
' values that hold the form's working context. Because each control field is declared WithEvents,
' methods of the class can attach to control events through Handles clauses. The public fields can
' be set by any code holding a reference to the form. The private fields are reachable only from
' the class's own code.
Imports System.ComponentModel
Imports DataGridViewAutoFilter

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ControlMateriales
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend access exposes each control to all code in the same assembly, not only to this form.
    ''' WithEvents makes Visual Basic unhook Handles-bound handlers from the old control and hook
    ''' them to the new one whenever the field is reassigned.
    ''' </summary>
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer20 As System.Windows.Forms.SplitContainer
    Friend WithEvents Button119 As System.Windows.Forms.Button
    Friend WithEvents SplitContainer21 As System.Windows.Forms.SplitContainer
    Friend WithEvents TextBox72 As System.Windows.Forms.TextBox
    Friend WithEvents SplitContainer22 As System.Windows.Forms.SplitContainer
    Friend WithEvents Button120 As System.Windows.Forms.Button
    Friend WithEvents Button102 As System.Windows.Forms.Button
    Friend WithEvents DataGridView25 As System.Windows.Forms.DataGridView
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel11 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents Button27 As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel10 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents Button26 As System.Windows.Forms.Button
    Friend WithEvents Button25 As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel9 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents Button24 As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel8 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents Button22 As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents Button21 As System.Windows.Forms.Button
    Friend WithEvents Button23 As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents Button19 As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents SplitContainer6 As System.Windows.Forms.SplitContainer
    Friend WithEvents Button28 As System.Windows.Forms.Button
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents SplitContainer7 As System.Windows.Forms.SplitContainer
    Friend WithEvents Button29 As System.Windows.Forms.Button
    ''' <summary>
    ''' BackgroundWorker raises DoWork on a thread-pool thread, so a DoWork handler must not touch
    ''' these controls directly. ProgressChanged and RunWorkerCompleted are raised back on the UI
    ''' thread when the worker is started from it.
    ''' </summary>
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker

    ''' <summary>
    ''' These public integers start at 0 until assigned, so code reading them cannot tell an unset
    ''' value from an explicit 0.
    ''' </summary>
    Public _obra_generica As Integer
    Public id_asunto As Integer	'Sale de la definicion del asunto
    Public _auth_id As Integer
    Public id_cliente As Integer
    Public id_acceso As Integer
    ''' <summary>
    ''' Stays Nothing until a caller assigns a list, so it must be set before any member is read.
    ''' Being an untyped ArrayList, its items come back as Object and need a cast.
    ''' </summary>
    Public _permisos As ArrayList

    ''' <summary>
    ''' Private, so only this class's own code can set it; it starts at 0.
    ''' </summary>
    Private iddelegacion As Integer

    ''' <summary>
    ''' Starts at 0, like idspool below, until the class assigns it.
    ''' </summary>
    Private idisometrico As Integer
    Private idspool As Integer

    ''' <summary>
    ''' Stored as a String rather than a DateTime, so it holds whatever text is assigned with no
    ''' date parsing. It is Nothing until set.
    ''' </summary>
    Private fecha_limite_lista_seleccionada As String

End Class
