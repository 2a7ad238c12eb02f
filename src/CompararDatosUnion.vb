Imports MySql.Data.MySqlClient
Imports DataGridViewAutoFilter
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class CompararDatosUnion
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets Handles clauses attach and detach event handlers automatically
    ''' whenever one of these control fields is assigned, so replacing a control instance at run
    ''' time moves its handlers to the new instance.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    ''' <summary>
    ''' Friend makes each control reachable from any code in the same assembly, not only from this
    ''' form. Every one of these fields holds Nothing until an instance is assigned, so using a
    ''' member of one before then raises a NullReferenceException.
    ''' </summary>
    Friend WithEvents Button1 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents Button5 As Button
    Friend WithEvents Button6 As Button
    Friend WithEvents Button7 As Button
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents TextBox5 As TextBox
    Friend WithEvents TextBox6 As TextBox
    Friend WithEvents TextBox7 As TextBox
    Friend WithEvents TextBox8 As TextBox
    Friend WithEvents Button8 As Button
    Friend WithEvents Button9 As Button
    ''' <summary>
    ''' A TableLayoutPanel places each child in one cell of a grid of rows and columns, so a
    ''' control's position comes from its cell and span rather than from its Location.
    ''' </summary>
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents TextBox12 As TextBox
    Friend WithEvents TextBox13 As TextBox
    Friend WithEvents TextBox14 As TextBox
    Friend WithEvents TextBox15 As TextBox
    Friend WithEvents TextBox16 As TextBox
    Friend WithEvents TextBox17 As TextBox
    Friend WithEvents Button10 As Button
    Friend WithEvents TextBox9 As TextBox
    Friend WithEvents Button11 As Button
    Friend WithEvents TextBox10 As TextBox
    Friend WithEvents Button12 As Button
    Friend WithEvents TextBox11 As TextBox
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents Button2 As Button
    Friend WithEvents Button15 As Button
    Friend WithEvents Button16 As Button
    Friend WithEvents Button17 As Button
    Friend WithEvents Button18 As Button
    Friend WithEvents TextBox19 As TextBox
    Friend WithEvents TextBox20 As TextBox
    Friend WithEvents TextBox21 As TextBox
    Friend WithEvents TextBox22 As TextBox
    Friend WithEvents TextBox23 As TextBox
    Friend WithEvents TextBox24 As TextBox
    Friend WithEvents Button19 As Button
    Friend WithEvents Button20 As Button
    Friend WithEvents TextBox26 As TextBox
    Friend WithEvents TextBox27 As TextBox
    Friend WithEvents TextBox28 As TextBox
    Friend WithEvents TextBox29 As TextBox
    Friend WithEvents TextBox30 As TextBox
    Friend WithEvents TextBox31 As TextBox
    Friend WithEvents Button21 As Button
    Friend WithEvents TextBox32 As TextBox
    Friend WithEvents Button22 As Button
    Friend WithEvents TextBox33 As TextBox
    Friend WithEvents Button23 As Button
    Friend WithEvents TextBox34 As TextBox
    ''' <summary>
    ''' A SplitContainer holds two panels, Panel1 and Panel2, separated by a movable bar whose pixel
    ''' position is SplitterDistance. Child controls go into one of the two panels, not into the
    ''' container itself.
    ''' </summary>
    Friend WithEvents SplitContainer4 As SplitContainer
    Friend WithEvents Button25 As Button
    Friend WithEvents Button13 As Button
    Friend WithEvents TableLayoutPanel14 As TableLayoutPanel
    Friend WithEvents TextBox46 As TextBox
    Friend WithEvents Button30 As Button
    Friend WithEvents Button27 As Button
    Friend WithEvents Button31 As Button
    Friend WithEvents TextBox36 As TextBox
    Friend WithEvents Button32 As Button
    Friend WithEvents TextBox47 As TextBox
    Friend WithEvents Button33 As Button
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents Button3 As Button
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents SplitContainer2 As SplitContainer
    Friend WithEvents SplitContainer5 As SplitContainer
    ''' <summary>
    ''' ToolTip is a component, not a control, so it is never added to a Controls collection. Text
    ''' is attached to other controls by calling SetToolTip for each one, which lets one instance
    ''' serve every control on the form.
    ''' </summary>
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents TextBox35 As TextBox
    Friend WithEvents Button26 As Button
    Friend WithEvents Button24 As Button
    Friend WithEvents TableLayoutPanel11 As TableLayoutPanel
    Friend WithEvents Label7 As Label
    Friend WithEvents TextBox43 As TextBox
    Friend WithEvents TableLayoutPanel7 As TableLayoutPanel
    Friend WithEvents Label3 As Label
    Friend WithEvents TextBox39 As TextBox
    Friend WithEvents TableLayoutPanel12 As TableLayoutPanel
    Friend WithEvents Label8 As Label
    Friend WithEvents TextBox18 As TextBox
    Friend WithEvents TableLayoutPanel10 As TableLayoutPanel
    Friend WithEvents Label6 As Label
    Friend WithEvents TextBox42 As TextBox
    Friend WithEvents TableLayoutPanel13 As TableLayoutPanel
    Friend WithEvents Label9 As Label
    Friend WithEvents TextBox45 As TextBox
    Friend WithEvents TableLayoutPanel6 As TableLayoutPanel
    Friend WithEvents Label2 As Label
    Friend WithEvents TextBox38 As TextBox
    Friend WithEvents TableLayoutPanel9 As TableLayoutPanel
    Friend WithEvents Label5 As Label
    Friend WithEvents TextBox41 As TextBox
    Friend WithEvents TableLayoutPanel8 As TableLayoutPanel
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBox40 As TextBox
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents TextBox37 As TextBox
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents Button28 As Button
    Friend WithEvents Button14 As Button
    ''' <summary>
    ''' A DataGridView shows whatever its DataSource supplies. With DataGridViewAutoFilter imported,
    ''' columns of that library's filter column type can offer drop-down filters over the bound
    ''' rows.
    ''' </summary>
    Friend WithEvents DataGridView2 As DataGridView
    Friend WithEvents Button29 As Button
    ''' <summary>
    ''' The two grids are declared separately, so each keeps its own DataSource, selection and sort
    ''' order. A change in one shows in the other only when both are bound to the same source.
    ''' </summary>
    Friend WithEvents DataGridView1 As DataGridView

    ''' <summary>
    ''' These Public fields are not set anywhere in this class. Until a caller assigns them, the
    ''' strings and the ArrayList are Nothing and the Integers are 0.
    ''' </summary>
    Public _auth_id As String
    ''' <summary>
    ''' ArrayList stores its items as Object, so reading one back needs a cast. Contains compares
    ''' items with Equals, so a boxed Integer and a String with the same digits do not match.
    ''' </summary>
    Public _permisos As ArrayList
    ''' <summary>
    ''' These are fields, not properties, so assigning one runs no validation and raises no event.
    ''' The form cannot tell when a caller changes one after it has been shown.
    ''' </summary>
    Public asunto As Integer
    Public id_cliente As Integer
    Public _obra_generica As Integer
    Public estado As String
    ''' <summary>
    ''' This starts at 0 until it is assigned, so 0 cannot be told apart from an unset value.
    ''' </summary>
    Dim id_union As Integer
    ''' <summary>
    ''' Dim at class level declares a Private field, visible only inside this class and its other
    ''' partial declarations. Like id_union, it reads 0 until it is assigned.
    ''' </summary>
    Dim id_produccion_iso As Integer

End Class
