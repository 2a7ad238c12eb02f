Partial Class OrdenFabricacionIsometrico
    Inherits System.Windows.Forms.Form

    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents SplitContainer2 As SplitContainer
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents SplitContainer3 As SplitContainer
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents ComboBox6 As ComboBox
    Friend WithEvents Button8 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents ComboBox2 As ComboBox
    Friend WithEvents ComboBox3 As ComboBox
    Friend WithEvents ComboBox5 As ComboBox
    Friend WithEvents ComboBox4 As ComboBox
    Friend WithEvents Button7 As Button
    Friend WithEvents Button6 As Button
    Friend WithEvents Button5 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents SplitContainer4 As SplitContainer
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents Button19 As Button
    Friend WithEvents ComboBox8 As ComboBox
    Friend WithEvents ComboBox7 As ComboBox
    Friend WithEvents Button17 As Button
    Friend WithEvents Button16 As Button
    Friend WithEvents Button15 As Button
    Friend WithEvents Button14 As Button
    Friend WithEvents Button13 As Button
    Friend WithEvents SplitContainer6 As SplitContainer
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents TextBox69 As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label271 As Label
    Friend WithEvents SplitContainer7 As SplitContainer
    Friend WithEvents SplitContainer8 As SplitContainer
    Friend WithEvents ComboBox9 As ComboBox
    Friend WithEvents Button24 As Button
    Friend WithEvents TableLayoutPanel7 As TableLayoutPanel
    Friend WithEvents TextBox71 As TextBox
    Friend WithEvents TextBox70 As TextBox
    Friend WithEvents Button111 As Button
    Friend WithEvents Button112 As Button
    Friend WithEvents Button113 As Button
    Friend WithEvents ComboBox11 As ComboBox
    Friend WithEvents Button26 As Button
    Friend WithEvents ComboBox10 As ComboBox
    Friend WithEvents Button25 As Button
    Friend WithEvents SplitContainer5 As SplitContainer
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents Button21 As Button
    Friend WithEvents Button20 As Button
    Friend WithEvents TableLayoutPanel6 As TableLayoutPanel
    Friend WithEvents Button22 As Button
    Friend WithEvents Button18 As Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.ComboBox6 = New System.Windows.Forms.ComboBox()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.ComboBox8 = New System.Windows.Forms.ComboBox()
        Me.ComboBox7 = New System.Windows.Forms.ComboBox()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.SplitContainer6 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox69 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label271 = New System.Windows.Forms.Label()
        Me.SplitContainer7 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer8 = New System.Windows.Forms.SplitContainer()
        Me.ComboBox9 = New System.Windows.Forms.ComboBox()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox71 = New System.Windows.Forms.TextBox()
        Me.TextBox70 = New System.Windows.Forms.TextBox()
        Me.Button111 = New System.Windows.Forms.Button()
        Me.Button112 = New System.Windows.Forms.Button()
        Me.Button113 = New System.Windows.Forms.Button()
        Me.ComboBox11 = New System.Windows.Forms.ComboBox()
        Me.Button26 = New System.Windows.Forms.Button()
        Me.ComboBox10 = New System.Windows.Forms.ComboBox()
        Me.Button25 = New System.Windows.Forms.Button()
        Me.SplitContainer5 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.SplitContainer9 = New System.Windows.Forms.SplitContainer()
        Me.Button28 = New System.Windows.Forms.Button()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Button27 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.SplitContainer10 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.Button31 = New System.Windows.Forms.Button()
        Me.Button30 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.ComboBox12 = New System.Windows.Forms.ComboBox()
        Me.Button29 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button23 = New System.Windows.Forms.Button()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Button32 = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button33 = New System.Windows.Forms.Button()
        Me.Button35 = New System.Windows.Forms.Button()
        Me.Button34 = New System.Windows.Forms.Button()
        Me.ComboBox13 = New System.Windows.Forms.ComboBox()
        Me.Button36 = New System.Windows.Forms.Button()
        Me.Button37 = New System.Windows.Forms.Button()
        Me.ComboBox14 = New System.Windows.Forms.ComboBox()
        Me.Button38 = New System.Windows.Forms.Button()
        Me.Button39 = New System.Windows.Forms.Button()
        Me.Button40 = New System.Windows.Forms.Button()
        Me.Button42 = New System.Windows.Forms.Button()
        Me.Button41 = New System.Windows.Forms.Button()
        Me.ComboBox15 = New System.Windows.Forms.ComboBox()
        Me.Button44 = New System.Windows.Forms.Button()
        Me.ComboBox16 = New System.Windows.Forms.ComboBox()
        Me.Button43 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.Button46 = New System.Windows.Forms.Button()
        Me.Button45 = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.SplitContainer6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer6.Panel1.SuspendLayout()
        Me.SplitContainer6.Panel2.SuspendLayout()
        Me.SplitContainer6.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        CType(Me.SplitContainer7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer7.Panel1.SuspendLayout()
        Me.SplitContainer7.Panel2.SuspendLayout()
        Me.SplitContainer7.SuspendLayout()
        CType(Me.SplitContainer8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer8.Panel1.SuspendLayout()
        Me.SplitContainer8.Panel2.SuspendLayout()
        Me.SplitContainer8.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        CType(Me.SplitContainer5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer5.Panel1.SuspendLayout()
        Me.SplitContainer5.Panel2.SuspendLayout()
        Me.SplitContainer5.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        CType(Me.SplitContainer9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer9.Panel1.SuspendLayout()
        Me.SplitContainer9.Panel2.SuspendLayout()
        Me.SplitContainer9.SuspendLayout()
        CType(Me.SplitContainer10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer10.Panel1.SuspendLayout()
        Me.SplitContainer10.Panel2.SuspendLayout()
        Me.SplitContainer10.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel9.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer7)
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.SplitContainer1.Size = New System.Drawing.Size(850, 820)
        Me.SplitContainer1.SplitterDistance = 470
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.TabIndex = 0
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.TableLayoutPanel2)
        Me.SplitContainer2.Panel2.Controls.Add(Me.SplitContainer3)
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer2.Size = New System.Drawing.Size(470, 861)
        Me.SplitContainer2.SplitterDistance = 300
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.TabIndex = 0
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.DateTimePicker1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ComboBox13, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button23, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Button40, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Button12, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Button39, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Button34, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Button35, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Button33, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Button36, 1, 5)
        Me.TableLayoutPanel1.RowCount = 7
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.AutoScroll = True
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.SetColumnSpan(Me.Panel1, 2)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitContainer3.Panel2.Controls.Add(Me.SplitContainer4)
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer3.Size = New System.Drawing.Size(470, 560)
        Me.SplitContainer3.SplitterDistance = 250
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 170.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Button5, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ComboBox4, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Button4, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.ComboBox5, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Button7, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Button6, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Button2, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.ComboBox1, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Button1, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.ComboBox2, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Button3, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.ComboBox3, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Button8, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.ComboBox6, 1, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.Button28, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.Button27, 1, 7)
        Me.TableLayoutPanel2.RowCount = 9
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.AutoScroll = True
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'ComboBox6
        '
        Me.ComboBox6.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.TabIndex = 0
        '
        'Button8
        '
        Me.Button8.Text = "Ver orden fabricación"
        Me.Button8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button8.Name = "Button8"
        Me.Button8.TabIndex = 1
        '
        'Button3
        '
        Me.Button3.Text = "Unión"
        Me.Button3.Enabled = False
        Me.Button3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button3.Name = "Button3"
        Me.Button3.TabIndex = 2
        '
        'Button1
        '
        Me.Button1.Text = "Ver spool"
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button1.Name = "Button1"
        Me.Button1.TabIndex = 3
        '
        'Button2
        '
        Me.Button2.Text = "Ver isométrico"
        Me.Button2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button2.Name = "Button2"
        Me.Button2.TabIndex = 4
        '
        'ComboBox1
        '
        Me.ComboBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.TabIndex = 5
        '
        'ComboBox2
        '
        Me.ComboBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.TabIndex = 6
        '
        'ComboBox3
        '
        Me.ComboBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.TabIndex = 7
        '
        'ComboBox5
        '
        Me.ComboBox5.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.TabIndex = 8
        '
        'ComboBox4
        '
        Me.ComboBox4.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.TabIndex = 9
        '
        'Button7
        '
        Me.Button7.Text = "RESERVADO"
        Me.Button7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button7.Name = "Button7"
        Me.Button7.TabIndex = 10
        '
        'Button6
        '
        Me.Button6.Text = "DISPONIBLE"
        Me.Button6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button6.Name = "Button6"
        Me.Button6.TabIndex = 11
        '
        'Button5
        '
        Me.Button5.Text = "Filtrar por asunto"
        Me.Button5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button5.Name = "Button5"
        Me.Button5.TabIndex = 12
        '
        'Button4
        '
        Me.Button4.Text = "Filtrar por lista"
        Me.Button4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button4.Name = "Button4"
        Me.Button4.TabIndex = 13
        '
        'SplitContainer4
        '
        Me.SplitContainer4.Panel1.Controls.Add(Me.TableLayoutPanel3)
        Me.SplitContainer4.Panel2.Controls.Add(Me.SplitContainer10)
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer4.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer4.Size = New System.Drawing.Size(470, 300)
        Me.SplitContainer4.SplitterDistance = 110
        Me.SplitContainer4.Name = "SplitContainer4"
        Me.SplitContainer4.TabIndex = 0
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Button16, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Button19, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.ComboBox7, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Button17, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Button13, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.ComboBox8, 2, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Button14, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Button15, 1, 2)
        Me.TableLayoutPanel3.RowCount = 4
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'Button19
        '
        Me.Button19.Text = "Tubero 2"
        Me.Button19.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button19.Name = "Button19"
        Me.Button19.TabIndex = 0
        '
        'ComboBox8
        '
        Me.ComboBox8.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox8.TabIndex = 1
        '
        'ComboBox7
        '
        Me.ComboBox7.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox7.TabIndex = 2
        '
        'Button17
        '
        Me.Button17.Text = "Soldador 1"
        Me.Button17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button17.Name = "Button17"
        Me.Button17.TabIndex = 3
        '
        'Button16
        '
        Me.Button16.Text = "Tubero 1"
        Me.Button16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button16.Name = "Button16"
        Me.Button16.TabIndex = 4
        '
        'Button15
        '
        Me.Button15.Text = ""
        Me.Button15.Enabled = False
        Me.Button15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button15.Name = "Button15"
        Me.Button15.TabIndex = 5
        '
        'Button14
        '
        Me.Button14.Text = ""
        Me.Button14.Enabled = False
        Me.Button14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button14.Name = "Button14"
        Me.Button14.TabIndex = 6
        '
        'Button13
        '
        Me.Button13.Text = "Soldador 2"
        Me.Button13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button13.Name = "Button13"
        Me.Button13.TabIndex = 7
        '
        'SplitContainer6
        '
        Me.SplitContainer6.Panel1.Controls.Add(Me.SplitContainer5)
        Me.SplitContainer6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer6.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer6.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer6.Size = New System.Drawing.Size(526, 457)
        Me.SplitContainer6.SplitterDistance = 70
        Me.SplitContainer6.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer6.Name = "SplitContainer6"
        Me.SplitContainer6.TabIndex = 0
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 4
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox1, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Label2, 2, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox2, 3, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Label3, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox3, 1, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.Label4, 2, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox4, 3, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.Label271, 0, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox69, 1, 2)
        Me.TableLayoutPanel5.RowCount = 3
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.TabIndex = 0
        '
        'TextBox4
        '
        Me.TextBox4.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.TabIndex = 0
        '
        'TextBox3
        '
        Me.TextBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.TabIndex = 1
        '
        'TextBox2
        '
        Me.TextBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.TabIndex = 2
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.TabIndex = 3
        '
        'TextBox69
        '
        Me.TextBox69.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox69.Name = "TextBox69"
        Me.TextBox69.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 8
        '
        'Label271
        '
        Me.Label271.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label271.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label271.Name = "Label271"
        Me.Label271.TabIndex = 9
        '
        'SplitContainer7
        '
        Me.SplitContainer7.Panel1.Controls.Add(Me.SplitContainer8)
        Me.SplitContainer7.Panel2.Controls.Add(Me.SplitContainer6)
        Me.SplitContainer7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer7.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer7.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer7.Size = New System.Drawing.Size(526, 861)
        Me.SplitContainer7.SplitterDistance = 400
        Me.SplitContainer7.Name = "SplitContainer7"
        Me.SplitContainer7.TabIndex = 0
        '
        'SplitContainer8
        '
        Me.SplitContainer8.Panel1.Controls.Add(Me.TableLayoutPanel7)
        Me.SplitContainer8.Panel2.Controls.Add(Me.DataGridView1)
        Me.SplitContainer8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer8.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer8.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer8.Size = New System.Drawing.Size(526, 400)
        Me.SplitContainer8.SplitterDistance = 36
        Me.SplitContainer8.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer8.Name = "SplitContainer8"
        Me.SplitContainer8.TabIndex = 0
        '
        'ComboBox9
        '
        Me.ComboBox9.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox9.Name = "ComboBox9"
        Me.ComboBox9.TabIndex = 0
        '
        'Button24
        '
        Me.Button24.Text = ""
        Me.Button24.Enabled = False
        Me.Button24.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button24.Name = "Button24"
        Me.Button24.TabIndex = 0
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 7
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.Button112, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.Button113, 1, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.TextBox70, 2, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.TextBox71, 3, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.Button111, 4, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.Button32, 5, 0)
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.TabIndex = 0
        '
        'TextBox71
        '
        Me.TextBox71.Visible = False
        Me.TextBox71.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox71.Name = "TextBox71"
        Me.TextBox71.TabIndex = 0
        '
        'TextBox70
        '
        Me.TextBox70.Visible = False
        Me.TextBox70.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox70.Name = "TextBox70"
        Me.TextBox70.TabIndex = 1
        '
        'Button111
        '
        Me.Button111.Text = "Cortar"
        Me.Button111.Visible = False
        Me.Button111.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button111.Name = "Button111"
        Me.Button111.TabIndex = 2
        '
        'Button112
        '
        Me.Button112.Text = "Piezas iguales"
        Me.Button112.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button112.Name = "Button112"
        Me.Button112.TabIndex = 3
        '
        'Button113
        '
        Me.Button113.Text = "A medida"
        Me.Button113.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button113.Name = "Button113"
        Me.Button113.TabIndex = 4
        '
        'ComboBox11
        '
        Me.ComboBox11.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox11.Name = "ComboBox11"
        Me.ComboBox11.TabIndex = 1
        '
        'Button26
        '
        Me.Button26.Text = ""
        Me.Button26.Enabled = False
        Me.Button26.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button26.Name = "Button26"
        Me.Button26.TabIndex = 2
        '
        'ComboBox10
        '
        Me.ComboBox10.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox10.Name = "ComboBox10"
        Me.ComboBox10.TabIndex = 3
        '
        'Button25
        '
        Me.Button25.Text = ""
        Me.Button25.Enabled = False
        Me.Button25.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button25.Name = "Button25"
        Me.Button25.TabIndex = 4
        '
        'SplitContainer5
        '
        Me.SplitContainer5.Panel1.Controls.Add(Me.TableLayoutPanel5)
        Me.SplitContainer5.Panel2.Controls.Add(Me.TableLayoutPanel4)
        Me.SplitContainer5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer5.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer5.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.SplitContainer5.Size = New System.Drawing.Size(526, 70)
        Me.SplitContainer5.SplitterDistance = 300
        Me.SplitContainer5.Name = "SplitContainer5"
        Me.SplitContainer5.TabIndex = 0
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.Button21, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Button20, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel6, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.ComboBox9, 1, 1)
        Me.TableLayoutPanel4.RowCount = 2
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'Button21
        '
        Me.Button21.Text = ""
        Me.Button21.Enabled = False
        Me.Button21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button21.Name = "Button21"
        Me.Button21.TabIndex = 1
        '
        'Button20
        '
        Me.Button20.Text = ""
        Me.Button20.Enabled = False
        Me.Button20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button20.Name = "Button20"
        Me.Button20.TabIndex = 2
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 2
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.Button22, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.Button18, 1, 0)
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.TabIndex = 3
        '
        'Button22
        '
        Me.Button22.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button22.Text = ""
        Me.Button22.Enabled = False
        Me.Button22.Name = "Button22"
        Me.Button22.TabIndex = 0
        '
        'Button18
        '
        Me.Button18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button18.Text = ""
        Me.Button18.Enabled = False
        Me.Button18.Name = "Button18"
        Me.Button18.TabIndex = 1
        '
        'SplitContainer9
        '
        Me.SplitContainer9.Panel1.Controls.Add(Me.SplitContainer1)
        Me.SplitContainer9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer9.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer9.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.SplitContainer9.Size = New System.Drawing.Size(1350, 820)
        Me.SplitContainer9.SplitterDistance = 850
        Me.SplitContainer9.Name = "SplitContainer9"
        Me.SplitContainer9.TabIndex = 0
        '
        'Button28
        '
        Me.Button28.Text = "Eliminar orden"
        Me.Button28.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button28.Name = "Button28"
        Me.Button28.TabIndex = 14
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.TabIndex = 0
        '
        'Button27
        '
        Me.Button27.Text = "Crear orden de fabricación"
        Me.Button27.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button27.Name = "Button27"
        Me.Button27.TabIndex = 15
        '
        'Button12
        '
        Me.Button12.Text = "Marcar orden completa"
        Me.Button12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button12.Name = "Button12"
        Me.Button12.TabIndex = 1
        '
        'SplitContainer10
        '
        Me.SplitContainer10.Panel1.Controls.Add(Me.TableLayoutPanel8)
        Me.SplitContainer10.Panel2.Controls.Add(Me.TableLayoutPanel9)
        Me.SplitContainer10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer10.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer10.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer10.Size = New System.Drawing.Size(470, 180)
        Me.SplitContainer10.SplitterDistance = 140
        Me.SplitContainer10.Name = "SplitContainer10"
        Me.SplitContainer10.TabIndex = 0
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.ColumnCount = 2
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.Button10, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.ComboBox12, 1, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.Button30, 0, 1)
        Me.TableLayoutPanel8.Controls.Add(Me.Button11, 1, 1)
        Me.TableLayoutPanel8.Controls.Add(Me.Button9, 0, 2)
        Me.TableLayoutPanel8.Controls.Add(Me.TextBox5, 1, 2)
        Me.TableLayoutPanel8.Controls.Add(Me.ComboBox15, 0, 3)
        Me.TableLayoutPanel8.Controls.Add(Me.Button42, 1, 3)
        Me.TableLayoutPanel8.RowCount = 5
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.TabIndex = 0
        '
        'TextBox5
        '
        Me.TextBox5.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.TabIndex = 0
        '
        'Button31
        '
        Me.Button31.Text = ""
        Me.Button31.Enabled = False
        Me.Button31.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button31.Name = "Button31"
        Me.Button31.TabIndex = 5
        '
        'Button30
        '
        Me.Button30.Text = "Enviado a pintura"
        Me.Button30.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button30.Name = "Button30"
        Me.Button30.TabIndex = 1
        '
        'Button11
        '
        Me.Button11.Text = "Recibido de pintura"
        Me.Button11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button11.Name = "Button11"
        Me.Button11.TabIndex = 2
        '
        'ComboBox12
        '
        Me.ComboBox12.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox12.Name = "ComboBox12"
        Me.ComboBox12.TabIndex = 3
        '
        'Button29
        '
        Me.Button29.Text = ""
        Me.Button29.Enabled = False
        Me.Button29.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button29.Name = "Button29"
        Me.Button29.TabIndex = 6
        '
        'Button9
        '
        Me.Button9.Text = "Pintar en campo"
        Me.Button9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button9.Name = "Button9"
        Me.Button9.TabIndex = 4
        '
        'Button10
        '
        Me.Button10.Text = "Pintura"
        Me.Button10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button10.Name = "Button10"
        Me.Button10.TabIndex = 5
        '
        'Button23
        '
        Me.Button23.Text = "Añadir uniones a la orden"
        Me.Button23.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button23.Name = "Button23"
        Me.Button23.TabIndex = 2
        '
        'DataGridView1
        '
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Size = New System.Drawing.Size(526, 360)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.TabIndex = 0
        '
        'Button32
        '
        Me.Button32.Text = "Quitar del despiece"
        Me.Button32.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button32.Name = "Button32"
        Me.Button32.TabIndex = 5
        '
        'ToolTip1
        '
        '
        'Button33
        '
        Me.Button33.Text = ""
        Me.Button33.Enabled = False
        Me.Button33.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button33.Name = "Button33"
        Me.Button33.TabIndex = 3
        '
        'Button35
        '
        Me.Button35.Text = "Material 2"
        Me.Button35.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button35.Name = "Button35"
        Me.Button35.TabIndex = 4
        '
        'Button34
        '
        Me.Button34.Text = "Material 1"
        Me.Button34.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button34.Name = "Button34"
        Me.Button34.TabIndex = 5
        '
        'ComboBox13
        '
        Me.ComboBox13.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox13.Name = "ComboBox13"
        Me.ComboBox13.TabIndex = 6
        '
        'Button36
        '
        Me.Button36.Text = ""
        Me.Button36.Enabled = False
        Me.Button36.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button36.Name = "Button36"
        Me.Button36.TabIndex = 7
        '
        'Button37
        '
        Me.Button37.Text = ""
        Me.Button37.Enabled = False
        Me.Button37.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button37.Name = "Button37"
        Me.Button37.TabIndex = 7
        '
        'ComboBox14
        '
        Me.ComboBox14.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox14.Name = "ComboBox14"
        Me.ComboBox14.TabIndex = 8
        '
        'Button38
        '
        Me.Button38.Text = ""
        Me.Button38.Enabled = False
        Me.Button38.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button38.Name = "Button38"
        Me.Button38.TabIndex = 9
        '
        'Button39
        '
        Me.Button39.Text = "Marcar unión"
        Me.Button39.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button39.Name = "Button39"
        Me.Button39.TabIndex = 8
        '
        'Button40
        '
        Me.Button40.Text = "Marcar uniones fabricadas"
        Me.Button40.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button40.Name = "Button40"
        Me.Button40.TabIndex = 9
        '
        'Button42
        '
        Me.Button42.Text = "Guardar pintura"
        Me.Button42.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button42.Name = "Button42"
        Me.Button42.TabIndex = 6
        '
        'Button41
        '
        Me.Button41.Text = ""
        Me.Button41.Enabled = False
        Me.Button41.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button41.Name = "Button41"
        Me.Button41.TabIndex = 10
        '
        'ComboBox15
        '
        Me.ComboBox15.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox15.Name = "ComboBox15"
        Me.ComboBox15.TabIndex = 7
        '
        'Button44
        '
        Me.Button44.Text = ""
        Me.Button44.Enabled = False
        Me.Button44.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button44.Name = "Button44"
        Me.Button44.TabIndex = 11
        '
        'ComboBox16
        '
        Me.ComboBox16.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox16.Name = "ComboBox16"
        Me.ComboBox16.TabIndex = 12
        '
        'Button43
        '
        Me.Button43.Text = ""
        Me.Button43.Enabled = False
        Me.Button43.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button43.Name = "Button43"
        Me.Button43.TabIndex = 13
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.ColumnCount = 4
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel9.Controls.Add(Me.ComboBox16, 0, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.ComboBox14, 1, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.Button37, 2, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.Button38, 3, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.Button29, 0, 1)
        Me.TableLayoutPanel9.Controls.Add(Me.Button31, 1, 1)
        Me.TableLayoutPanel9.Controls.Add(Me.Button41, 2, 1)
        Me.TableLayoutPanel9.Controls.Add(Me.Button43, 3, 1)
        Me.TableLayoutPanel9.Controls.Add(Me.Button44, 0, 2)
        Me.TableLayoutPanel9.Controls.Add(Me.Button45, 1, 2)
        Me.TableLayoutPanel9.Controls.Add(Me.Button46, 2, 2)
        Me.TableLayoutPanel9.Controls.Add(Me.Button24, 3, 2)
        Me.TableLayoutPanel9.Controls.Add(Me.Button25, 0, 3)
        Me.TableLayoutPanel9.Controls.Add(Me.Button26, 1, 3)
        Me.TableLayoutPanel9.Controls.Add(Me.ComboBox10, 2, 3)
        Me.TableLayoutPanel9.Controls.Add(Me.ComboBox11, 3, 3)
        Me.TableLayoutPanel9.RowCount = 5
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.AutoScroll = True
        Me.TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.TabIndex = 0
        '
        'Button46
        '
        Me.Button46.Text = ""
        Me.Button46.Enabled = False
        Me.Button46.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button46.Name = "Button46"
        Me.Button46.TabIndex = 14
        '
        'Button45
        '
        Me.Button45.Text = ""
        Me.Button45.Enabled = False
        Me.Button45.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button45.Name = "Button45"
        Me.Button45.TabIndex = 15
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.RadioButton1)
        Me.Panel1.Controls.Add(Me.RadioButton2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Name = "Panel1"
        Me.Panel1.TabIndex = 10
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(120, 5)
        Me.RadioButton2.Size = New System.Drawing.Size(110, 22)
        Me.RadioButton2.Text = "Armado"
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.TabIndex = 0
        '
        'RadioButton1
        '
        Me.RadioButton1.Location = New System.Drawing.Point(3, 5)
        Me.RadioButton1.Size = New System.Drawing.Size(110, 22)
        Me.RadioButton1.Text = "Fabricado"
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.TabIndex = 1
        '
        'OrdenFabricacionIsometrico
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1350, 820)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Órdenes de fabricación"
        Me.Controls.Add(Me.SplitContainer9)
        Me.Name = "OrdenFabricacionIsometrico"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.PerformLayout()
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.Panel2.PerformLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel1.PerformLayout()
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.Panel2.PerformLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel1.PerformLayout()
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        Me.SplitContainer4.Panel2.PerformLayout()
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.SplitContainer6.Panel1.ResumeLayout(False)
        Me.SplitContainer6.Panel1.PerformLayout()
        Me.SplitContainer6.Panel2.ResumeLayout(False)
        Me.SplitContainer6.Panel2.PerformLayout()
        CType(Me.SplitContainer6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer6.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.SplitContainer7.Panel1.ResumeLayout(False)
        Me.SplitContainer7.Panel1.PerformLayout()
        Me.SplitContainer7.Panel2.ResumeLayout(False)
        Me.SplitContainer7.Panel2.PerformLayout()
        CType(Me.SplitContainer7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer7.ResumeLayout(False)
        Me.SplitContainer8.Panel1.ResumeLayout(False)
        Me.SplitContainer8.Panel1.PerformLayout()
        Me.SplitContainer8.Panel2.ResumeLayout(False)
        Me.SplitContainer8.Panel2.PerformLayout()
        CType(Me.SplitContainer8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer8.ResumeLayout(False)
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.SplitContainer5.Panel1.ResumeLayout(False)
        Me.SplitContainer5.Panel1.PerformLayout()
        Me.SplitContainer5.Panel2.ResumeLayout(False)
        Me.SplitContainer5.Panel2.PerformLayout()
        CType(Me.SplitContainer5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer5.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.SplitContainer9.Panel1.ResumeLayout(False)
        Me.SplitContainer9.Panel1.PerformLayout()
        Me.SplitContainer9.Panel2.ResumeLayout(False)
        Me.SplitContainer9.Panel2.PerformLayout()
        CType(Me.SplitContainer9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer9.ResumeLayout(False)
        Me.SplitContainer10.Panel1.ResumeLayout(False)
        Me.SplitContainer10.Panel1.PerformLayout()
        Me.SplitContainer10.Panel2.ResumeLayout(False)
        Me.SplitContainer10.Panel2.PerformLayout()
        CType(Me.SplitContainer10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer10.ResumeLayout(False)
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel9.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
    End Sub
End Class
