Partial Class ControlMateriales
    Inherits System.Windows.Forms.Form

    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer4 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer5 As System.Windows.Forms.SplitContainer
    Friend WithEvents Button117 As System.Windows.Forms.Button
    Friend WithEvents SplitContainer16 As System.Windows.Forms.SplitContainer
    Friend WithEvents TextBox64 As System.Windows.Forms.TextBox
    Friend WithEvents SplitContainer17 As System.Windows.Forms.SplitContainer
    Friend WithEvents Button101 As System.Windows.Forms.Button
    Friend WithEvents RadioButton76 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton77 As System.Windows.Forms.RadioButton
    Friend WithEvents DataGridView24 As System.Windows.Forms.DataGridView
    Friend WithEvents SplitContainer19 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer10 As System.Windows.Forms.SplitContainer
    Friend WithEvents Button105 As System.Windows.Forms.Button
    Friend WithEvents TextBox67 As System.Windows.Forms.TextBox
    Friend WithEvents Label271 As System.Windows.Forms.Label
    Friend WithEvents TextBox65 As System.Windows.Forms.TextBox
    Friend WithEvents Button103 As System.Windows.Forms.Button
    Friend WithEvents Button104 As System.Windows.Forms.Button
    Friend WithEvents TextBox66 As System.Windows.Forms.TextBox
    Friend WithEvents DataGridView23 As System.Windows.Forms.DataGridView
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Button108 As System.Windows.Forms.Button
    Friend WithEvents Button115 As System.Windows.Forms.Button
    Friend WithEvents Button109 As System.Windows.Forms.Button
    Friend WithEvents TextBox69 As System.Windows.Forms.TextBox
    Friend WithEvents Button107 As System.Windows.Forms.Button
    Friend WithEvents TextBox68 As System.Windows.Forms.TextBox
    Friend WithEvents Button106 As System.Windows.Forms.Button
    Friend WithEvents TextBox63 As System.Windows.Forms.TextBox
    Friend WithEvents Label269 As System.Windows.Forms.Label
    Friend WithEvents Panel43 As System.Windows.Forms.Panel
    Friend WithEvents RadioButton72 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton71 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton70 As System.Windows.Forms.RadioButton
    Friend WithEvents DataGridView22 As System.Windows.Forms.DataGridView
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button100 As System.Windows.Forms.Button
    Friend WithEvents SplitContainer25 As System.Windows.Forms.SplitContainer
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer5 = New System.Windows.Forms.SplitContainer()
        Me.Button117 = New System.Windows.Forms.Button()
        Me.SplitContainer16 = New System.Windows.Forms.SplitContainer()
        Me.TextBox64 = New System.Windows.Forms.TextBox()
        Me.SplitContainer17 = New System.Windows.Forms.SplitContainer()
        Me.Button101 = New System.Windows.Forms.Button()
        Me.RadioButton76 = New System.Windows.Forms.RadioButton()
        Me.RadioButton77 = New System.Windows.Forms.RadioButton()
        Me.DataGridView24 = New System.Windows.Forms.DataGridView()
        Me.SplitContainer19 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer10 = New System.Windows.Forms.SplitContainer()
        Me.Button105 = New System.Windows.Forms.Button()
        Me.TextBox67 = New System.Windows.Forms.TextBox()
        Me.Label271 = New System.Windows.Forms.Label()
        Me.TextBox65 = New System.Windows.Forms.TextBox()
        Me.Button103 = New System.Windows.Forms.Button()
        Me.Button104 = New System.Windows.Forms.Button()
        Me.TextBox66 = New System.Windows.Forms.TextBox()
        Me.DataGridView23 = New System.Windows.Forms.DataGridView()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Button108 = New System.Windows.Forms.Button()
        Me.Button115 = New System.Windows.Forms.Button()
        Me.Button109 = New System.Windows.Forms.Button()
        Me.TextBox69 = New System.Windows.Forms.TextBox()
        Me.Button107 = New System.Windows.Forms.Button()
        Me.TextBox68 = New System.Windows.Forms.TextBox()
        Me.Button106 = New System.Windows.Forms.Button()
        Me.TextBox63 = New System.Windows.Forms.TextBox()
        Me.Label269 = New System.Windows.Forms.Label()
        Me.Panel43 = New System.Windows.Forms.Panel()
        Me.RadioButton72 = New System.Windows.Forms.RadioButton()
        Me.RadioButton71 = New System.Windows.Forms.RadioButton()
        Me.RadioButton70 = New System.Windows.Forms.RadioButton()
        Me.DataGridView22 = New System.Windows.Forms.DataGridView()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Button100 = New System.Windows.Forms.Button()
        Me.SplitContainer25 = New System.Windows.Forms.SplitContainer()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SplitContainer20 = New System.Windows.Forms.SplitContainer()
        Me.Button119 = New System.Windows.Forms.Button()
        Me.SplitContainer21 = New System.Windows.Forms.SplitContainer()
        Me.TextBox72 = New System.Windows.Forms.TextBox()
        Me.SplitContainer22 = New System.Windows.Forms.SplitContainer()
        Me.Button120 = New System.Windows.Forms.Button()
        Me.Button102 = New System.Windows.Forms.Button()
        Me.DataGridView25 = New System.Windows.Forms.DataGridView()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel11 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.Button27 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.Button26 = New System.Windows.Forms.Button()
        Me.Button25 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.Button23 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SplitContainer6 = New System.Windows.Forms.SplitContainer()
        Me.Button28 = New System.Windows.Forms.Button()
        Me.ComboBox6 = New System.Windows.Forms.ComboBox()
        Me.SplitContainer7 = New System.Windows.Forms.SplitContainer()
        Me.Button29 = New System.Windows.Forms.Button()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        CType(Me.SplitContainer5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer5.Panel1.SuspendLayout()
        Me.SplitContainer5.Panel2.SuspendLayout()
        Me.SplitContainer5.SuspendLayout()
        CType(Me.SplitContainer16, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer16.Panel1.SuspendLayout()
        Me.SplitContainer16.Panel2.SuspendLayout()
        Me.SplitContainer16.SuspendLayout()
        CType(Me.SplitContainer17, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer17.Panel1.SuspendLayout()
        Me.SplitContainer17.Panel2.SuspendLayout()
        Me.SplitContainer17.SuspendLayout()
        CType(Me.DataGridView24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer19, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer19.Panel1.SuspendLayout()
        Me.SplitContainer19.Panel2.SuspendLayout()
        Me.SplitContainer19.SuspendLayout()
        CType(Me.SplitContainer10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer10.Panel1.SuspendLayout()
        Me.SplitContainer10.Panel2.SuspendLayout()
        Me.SplitContainer10.SuspendLayout()
        CType(Me.DataGridView23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel43.SuspendLayout()
        CType(Me.DataGridView22, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.SplitContainer25, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer25.Panel1.SuspendLayout()
        Me.SplitContainer25.Panel2.SuspendLayout()
        Me.SplitContainer25.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.SplitContainer20, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer20.Panel1.SuspendLayout()
        Me.SplitContainer20.Panel2.SuspendLayout()
        Me.SplitContainer20.SuspendLayout()
        CType(Me.SplitContainer21, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer21.Panel1.SuspendLayout()
        Me.SplitContainer21.Panel2.SuspendLayout()
        Me.SplitContainer21.SuspendLayout()
        CType(Me.SplitContainer22, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer22.Panel1.SuspendLayout()
        Me.SplitContainer22.Panel2.SuspendLayout()
        Me.SplitContainer22.SuspendLayout()
        CType(Me.DataGridView25, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel11.SuspendLayout()
        Me.TableLayoutPanel10.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        CType(Me.SplitContainer6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer6.Panel1.SuspendLayout()
        Me.SplitContainer6.Panel2.SuspendLayout()
        Me.SplitContainer6.SuspendLayout()
        CType(Me.SplitContainer7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer7.Panel1.SuspendLayout()
        Me.SplitContainer7.Panel2.SuspendLayout()
        Me.SplitContainer7.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.TableLayoutPanel2)
        Me.SplitContainer2.Panel2.Controls.Add(Me.SplitContainer4)
        Me.SplitContainer2.Panel2.Controls.Add(Me.TableLayoutPanel4)
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer2.Size = New System.Drawing.Size(620, 820)
        Me.SplitContainer2.SplitterDistance = 100
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.TabIndex = 0
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.SplitContainer10)
        Me.SplitContainer3.Panel2.Controls.Add(Me.SplitContainer5)
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer3.Size = New System.Drawing.Size(960, 820)
        Me.SplitContainer3.SplitterDistance = 360
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.TabIndex = 0
        '
        'SplitContainer4
        '
        Me.SplitContainer4.Panel1.Controls.Add(Me.SplitContainer16)
        Me.SplitContainer4.Panel2.Controls.Add(Me.SplitContainer20)
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer4.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer4.Size = New System.Drawing.Size(620, 716)
        Me.SplitContainer4.SplitterDistance = 380
        Me.SplitContainer4.Name = "SplitContainer4"
        Me.SplitContainer4.TabIndex = 0
        '
        'SplitContainer5
        '
        Me.SplitContainer5.Panel1.Controls.Add(Me.SplitContainer6)
        Me.SplitContainer5.Panel2.Controls.Add(Me.SplitContainer7)
        Me.SplitContainer5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer5.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer5.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer5.Size = New System.Drawing.Size(960, 456)
        Me.SplitContainer5.SplitterDistance = 70
        Me.SplitContainer5.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer5.Name = "SplitContainer5"
        Me.SplitContainer5.TabIndex = 0
        '
        'Button117
        '
        Me.Button117.Text = "Actualizar listas"
        Me.Button117.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button117.Name = "Button117"
        Me.Button117.TabIndex = 0
        '
        'SplitContainer16
        '
        Me.SplitContainer16.Panel1.Controls.Add(Me.SplitContainer17)
        Me.SplitContainer16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer16.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer16.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.SplitContainer16.Size = New System.Drawing.Size(620, 380)
        Me.SplitContainer16.SplitterDistance = 500
        Me.SplitContainer16.Panel2Collapsed = True
        Me.SplitContainer16.Name = "SplitContainer16"
        Me.SplitContainer16.TabIndex = 0
        '
        'TextBox64
        '
        Me.TextBox64.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox64.Name = "TextBox64"
        Me.TextBox64.TabIndex = 1
        '
        'SplitContainer17
        '
        Me.SplitContainer17.Panel1.Controls.Add(Me.DataGridView24)
        Me.SplitContainer17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer17.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer17.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.SplitContainer17.Size = New System.Drawing.Size(620, 380)
        Me.SplitContainer17.SplitterDistance = 500
        Me.SplitContainer17.Panel2Collapsed = True
        Me.SplitContainer17.Name = "SplitContainer17"
        Me.SplitContainer17.TabIndex = 0
        '
        'Button101
        '
        Me.Button101.Text = "Crear lista"
        Me.Button101.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button101.Name = "Button101"
        Me.Button101.TabIndex = 2
        '
        'RadioButton76
        '
        Me.RadioButton76.Text = "Cliente"
        Me.RadioButton76.Checked = True
        Me.RadioButton76.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadioButton76.Name = "RadioButton76"
        Me.RadioButton76.TabIndex = 3
        '
        'RadioButton77
        '
        Me.RadioButton77.Text = "Proveedor"
        Me.RadioButton77.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadioButton77.Name = "RadioButton77"
        Me.RadioButton77.TabIndex = 4
        '
        'DataGridView24
        '
        Me.DataGridView24.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView24.AllowUserToAddRows = False
        Me.DataGridView24.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView24.Size = New System.Drawing.Size(620, 380)
        Me.DataGridView24.Name = "DataGridView24"
        Me.DataGridView24.TabIndex = 0
        '
        'SplitContainer19
        '
        Me.SplitContainer19.Panel1.Controls.Add(Me.DataGridView23)
        Me.SplitContainer19.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer19.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer19.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.SplitContainer19.Size = New System.Drawing.Size(960, 320)
        Me.SplitContainer19.SplitterDistance = 800
        Me.SplitContainer19.Panel2Collapsed = True
        Me.SplitContainer19.Name = "SplitContainer19"
        Me.SplitContainer19.TabIndex = 0
        '
        'SplitContainer10
        '
        Me.SplitContainer10.Panel1.Controls.Add(Me.Label271)
        Me.SplitContainer10.Panel1.Controls.Add(Me.TextBox65)
        Me.SplitContainer10.Panel2.Controls.Add(Me.SplitContainer19)
        Me.SplitContainer10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer10.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer10.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer10.Size = New System.Drawing.Size(960, 360)
        Me.SplitContainer10.SplitterDistance = 34
        Me.SplitContainer10.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer10.Name = "SplitContainer10"
        Me.SplitContainer10.TabIndex = 0
        '
        'Button105
        '
        Me.Button105.Text = "Comentario"
        Me.Button105.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button105.Name = "Button105"
        Me.Button105.TabIndex = 5
        '
        'TextBox67
        '
        Me.TextBox67.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox67.Name = "TextBox67"
        Me.TextBox67.TabIndex = 6
        '
        'Label271
        '
        Me.Label271.Location = New System.Drawing.Point(5, 9)
        Me.Label271.Size = New System.Drawing.Size(60, 16)
        Me.Label271.Text = "Buscar"
        Me.Label271.AutoSize = True
        Me.Label271.Name = "Label271"
        Me.Label271.TabIndex = 0
        '
        'TextBox65
        '
        Me.TextBox65.Location = New System.Drawing.Point(70, 6)
        Me.TextBox65.Size = New System.Drawing.Size(300, 20)
        Me.TextBox65.Name = "TextBox65"
        Me.TextBox65.TabIndex = 1
        '
        'Button103
        '
        Me.Button103.Text = ""
        Me.Button103.Enabled = False
        Me.Button103.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button103.Name = "Button103"
        Me.Button103.TabIndex = 7
        '
        'Button104
        '
        Me.Button104.Text = "Proveedor"
        Me.Button104.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button104.Name = "Button104"
        Me.Button104.TabIndex = 8
        '
        'TextBox66
        '
        Me.TextBox66.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox66.Name = "TextBox66"
        Me.TextBox66.TabIndex = 9
        '
        'DataGridView23
        '
        Me.DataGridView23.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView23.AllowUserToAddRows = False
        Me.DataGridView23.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView23.Size = New System.Drawing.Size(960, 320)
        Me.DataGridView23.Name = "DataGridView23"
        Me.DataGridView23.TabIndex = 0
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer3)
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.SplitContainer1.Size = New System.Drawing.Size(1350, 780)
        Me.SplitContainer1.SplitterDistance = 540
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.TabIndex = 0
        '
        'Button108
        '
        Me.Button108.BackgroundImage = Global.NorlaLor.My.Resources.Resources.candado_abierto
        Me.Button108.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button108.Text = ""
        Me.Button108.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button108.Name = "Button108"
        Me.Button108.TabIndex = 0
        '
        'Button115
        '
        Me.Button115.Text = ""
        Me.Button115.Enabled = False
        Me.Button115.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button115.Name = "Button115"
        Me.Button115.TabIndex = 0
        '
        'Button109
        '
        Me.Button109.Text = ""
        Me.Button109.Enabled = False
        Me.Button109.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button109.Name = "Button109"
        Me.Button109.TabIndex = 1
        '
        'TextBox69
        '
        Me.TextBox69.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox69.Name = "TextBox69"
        Me.TextBox69.TabIndex = 2
        '
        'Button107
        '
        Me.Button107.Text = ""
        Me.Button107.Enabled = False
        Me.Button107.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button107.Name = "Button107"
        Me.Button107.TabIndex = 3
        '
        'TextBox68
        '
        Me.TextBox68.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox68.Name = "TextBox68"
        Me.TextBox68.TabIndex = 4
        '
        'Button106
        '
        Me.Button106.Text = "Añadir a la lista"
        Me.Button106.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button106.Name = "Button106"
        Me.Button106.TabIndex = 5
        '
        'TextBox63
        '
        Me.TextBox63.Location = New System.Drawing.Point(335, 7)
        Me.TextBox63.Size = New System.Drawing.Size(250, 20)
        Me.TextBox63.Name = "TextBox63"
        Me.TextBox63.TabIndex = 0
        '
        'Label269
        '
        Me.Label269.Text = "Cantidad"
        Me.Label269.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label269.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label269.Name = "Label269"
        Me.Label269.TabIndex = 6
        '
        'Panel43
        '
        Me.Panel43.Controls.Add(Me.RadioButton70)
        Me.Panel43.Controls.Add(Me.RadioButton71)
        Me.Panel43.Controls.Add(Me.RadioButton72)
        Me.Panel43.Location = New System.Drawing.Point(0, 0)
        Me.Panel43.Size = New System.Drawing.Size(330, 34)
        Me.Panel43.Name = "Panel43"
        Me.Panel43.TabIndex = 1
        '
        'RadioButton72
        '
        Me.RadioButton72.Location = New System.Drawing.Point(213, 7)
        Me.RadioButton72.Size = New System.Drawing.Size(100, 20)
        Me.RadioButton72.Text = "Sin cliente"
        Me.RadioButton72.Name = "RadioButton72"
        Me.RadioButton72.TabIndex = 0
        '
        'RadioButton71
        '
        Me.RadioButton71.Location = New System.Drawing.Point(108, 7)
        Me.RadioButton71.Size = New System.Drawing.Size(100, 20)
        Me.RadioButton71.Text = "Cliente"
        Me.RadioButton71.Name = "RadioButton71"
        Me.RadioButton71.TabIndex = 1
        '
        'RadioButton70
        '
        Me.RadioButton70.Location = New System.Drawing.Point(3, 7)
        Me.RadioButton70.Size = New System.Drawing.Size(100, 20)
        Me.RadioButton70.Text = "Todos"
        Me.RadioButton70.Checked = True
        Me.RadioButton70.Name = "RadioButton70"
        Me.RadioButton70.TabIndex = 2
        '
        'DataGridView22
        '
        Me.DataGridView22.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView22.AllowUserToAddRows = False
        Me.DataGridView22.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView22.Size = New System.Drawing.Size(960, 340)
        Me.DataGridView22.Name = "DataGridView22"
        Me.DataGridView22.TabIndex = 0
        '
        'Timer1
        '
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Button117, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox64, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Button101, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.RadioButton76, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.RadioButton77, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Button103, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Button104, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox66, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Button105, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox67, 3, 2)
        Me.TableLayoutPanel2.RowCount = 4
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.SetColumnSpan(Me.TextBox64, 2)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 15
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 6.666666666666667!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 6.666666666666667!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 6.666666666666667!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 6.666666666666667!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 6.666666666666667!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 6.666666666666667!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 6.666666666666667!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 6.666666666666667!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 6.666666666666667!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 6.666666666666667!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 6.666666666666667!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 6.666666666666667!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 6.666666666666667!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 6.666666666666667!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 6.666666666666667!))
        Me.TableLayoutPanel1.Controls.Add(Me.Button20, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button19, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button2, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button3, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button4, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button5, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button6, 6, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button7, 7, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button8, 8, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button9, 9, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button10, 10, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.DateTimePicker1, 11, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ComboBox6, 12, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button108, 13, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button11, 14, 0)
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1350, 40)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Button100
        '
        Me.Button100.Location = New System.Drawing.Point(590, 4)
        Me.Button100.Size = New System.Drawing.Size(150, 27)
        Me.Button100.Text = "Cargar catálogo"
        Me.Button100.Name = "Button100"
        Me.Button100.TabIndex = 2
        '
        'SplitContainer25
        '
        Me.SplitContainer25.Panel1.Controls.Add(Me.SplitContainer1)
        Me.SplitContainer25.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer25.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer25.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.SplitContainer25.Size = New System.Drawing.Size(1350, 780)
        Me.SplitContainer25.SplitterDistance = 1266
        Me.SplitContainer25.Panel2Collapsed = True
        Me.SplitContainer25.Name = "SplitContainer25"
        Me.SplitContainer25.TabIndex = 1
        '
        'Button9
        '
        Me.Button9.Text = "Fabr. 7"
        Me.Button9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button9.Name = "Button9"
        Me.Button9.TabIndex = 1
        '
        'Button8
        '
        Me.Button8.Text = "Fabr. 6"
        Me.Button8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button8.Name = "Button8"
        Me.Button8.TabIndex = 2
        '
        'Button7
        '
        Me.Button7.Text = "Fabr. 5"
        Me.Button7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button7.Name = "Button7"
        Me.Button7.TabIndex = 3
        '
        'Button6
        '
        Me.Button6.Text = "Recepcionado"
        Me.Button6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button6.Name = "Button6"
        Me.Button6.TabIndex = 4
        '
        'Button5
        '
        Me.Button5.Text = "Reclamado"
        Me.Button5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button5.Name = "Button5"
        Me.Button5.TabIndex = 5
        '
        'Button4
        '
        Me.Button4.Text = "Previsión entrega"
        Me.Button4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button4.Name = "Button4"
        Me.Button4.TabIndex = 6
        '
        'Button3
        '
        Me.Button3.Text = "Solicitado"
        Me.Button3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button3.Name = "Button3"
        Me.Button3.TabIndex = 7
        '
        'Button2
        '
        Me.Button2.Text = "Límite entrega"
        Me.Button2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button2.Name = "Button2"
        Me.Button2.TabIndex = 8
        '
        'Button11
        '
        Me.Button11.Text = ""
        Me.Button11.Enabled = False
        Me.Button11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button11.Name = "Button11"
        Me.Button11.TabIndex = 9
        '
        'Button10
        '
        Me.Button10.Text = "Aplicar estado"
        Me.Button10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button10.Name = "Button10"
        Me.Button10.TabIndex = 10
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ' The strip's cell is too narrow for the long date: the short one (15/12/2026) shows whole.
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.TabIndex = 11
        '
        'Button12
        '
        Me.Button12.Text = "Total"
        Me.Button12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button12.Name = "Button12"
        Me.Button12.TabIndex = 7
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.TabIndex = 8
        '
        'Button13
        '
        Me.Button13.Text = ""
        Me.Button13.Enabled = False
        Me.Button13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button13.Name = "Button13"
        Me.Button13.TabIndex = 9
        '
        'RadioButton4
        '
        Me.RadioButton4.Location = New System.Drawing.Point(243, 3)
        Me.RadioButton4.Size = New System.Drawing.Size(78, 22)
        Me.RadioButton4.Text = "Campo"
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.TabIndex = 0
        '
        'RadioButton3
        '
        Me.RadioButton3.Location = New System.Drawing.Point(163, 3)
        Me.RadioButton3.Size = New System.Drawing.Size(78, 22)
        Me.RadioButton3.Text = "Obra"
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.TabIndex = 1
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(83, 3)
        Me.RadioButton2.Size = New System.Drawing.Size(78, 22)
        Me.RadioButton2.Text = "Taller"
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.TabIndex = 2
        '
        'RadioButton1
        '
        Me.RadioButton1.Location = New System.Drawing.Point(3, 3)
        Me.RadioButton1.Size = New System.Drawing.Size(78, 22)
        Me.RadioButton1.Text = "Almacén"
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.TabIndex = 3
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 6
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel3.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel1, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label4, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBox2, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label5, 2, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBox3, 3, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label6, 4, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBox4, 5, 1)
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.SetColumnSpan(Me.Panel1, 5)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.TabIndex = 0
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
        'Label6
        '
        Me.Label6.Text = "Eje Z"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.Text = "Eje Y"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.Text = "Eje X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.Text = "Ubicación"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 6
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.RadioButton1)
        Me.Panel1.Controls.Add(Me.RadioButton2)
        Me.Panel1.Controls.Add(Me.RadioButton3)
        Me.Panel1.Controls.Add(Me.RadioButton4)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Name = "Panel1"
        Me.Panel1.TabIndex = 7
        '
        'SplitContainer20
        '
        Me.SplitContainer20.Panel1.Controls.Add(Me.TextBox72)
        Me.SplitContainer20.Panel1.Controls.Add(Me.Button119)
        Me.SplitContainer20.Panel1.Controls.Add(Me.Button120)
        Me.SplitContainer20.Panel1.Controls.Add(Me.Button102)
        Me.SplitContainer20.Panel2.Controls.Add(Me.SplitContainer21)
        Me.SplitContainer20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer20.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer20.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer20.Size = New System.Drawing.Size(620, 330)
        Me.SplitContainer20.SplitterDistance = 34
        Me.SplitContainer20.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer20.Name = "SplitContainer20"
        Me.SplitContainer20.TabIndex = 0
        '
        'Button119
        '
        Me.Button119.Location = New System.Drawing.Point(260, 3)
        Me.Button119.Size = New System.Drawing.Size(150, 27)
        Me.Button119.Text = "Actualizar sublistas"
        Me.Button119.Name = "Button119"
        Me.Button119.TabIndex = 0
        '
        'SplitContainer21
        '
        Me.SplitContainer21.Panel1.Controls.Add(Me.SplitContainer22)
        Me.SplitContainer21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer21.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer21.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.SplitContainer21.Size = New System.Drawing.Size(620, 290)
        Me.SplitContainer21.SplitterDistance = 500
        Me.SplitContainer21.Panel2Collapsed = True
        Me.SplitContainer21.Name = "SplitContainer21"
        Me.SplitContainer21.TabIndex = 0
        '
        'TextBox72
        '
        Me.TextBox72.Location = New System.Drawing.Point(5, 6)
        Me.TextBox72.Size = New System.Drawing.Size(250, 20)
        Me.TextBox72.Name = "TextBox72"
        Me.TextBox72.TabIndex = 1
        '
        'SplitContainer22
        '
        Me.SplitContainer22.Panel1.Controls.Add(Me.DataGridView25)
        Me.SplitContainer22.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer22.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer22.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.SplitContainer22.Size = New System.Drawing.Size(620, 290)
        Me.SplitContainer22.SplitterDistance = 500
        Me.SplitContainer22.Panel2Collapsed = True
        Me.SplitContainer22.Name = "SplitContainer22"
        Me.SplitContainer22.TabIndex = 0
        '
        'Button120
        '
        Me.Button120.Location = New System.Drawing.Point(415, 3)
        Me.Button120.Size = New System.Drawing.Size(60, 27)
        Me.Button120.Text = ""
        Me.Button120.Enabled = False
        Me.Button120.Name = "Button120"
        Me.Button120.TabIndex = 2
        '
        'Button102
        '
        Me.Button102.Location = New System.Drawing.Point(480, 3)
        Me.Button102.Size = New System.Drawing.Size(60, 27)
        Me.Button102.Text = ""
        Me.Button102.Enabled = False
        Me.Button102.Name = "Button102"
        Me.Button102.TabIndex = 3
        '
        'DataGridView25
        '
        Me.DataGridView25.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView25.AllowUserToAddRows = False
        Me.DataGridView25.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView25.Size = New System.Drawing.Size(620, 290)
        Me.DataGridView25.Name = "DataGridView25"
        Me.DataGridView25.TabIndex = 0
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.Button16, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.ComboBox1, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Button17, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.ComboBox3, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel8, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel9, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.DateTimePicker2, 0, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel7, 1, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel6, 0, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel10, 1, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel11, 0, 5)
        Me.TableLayoutPanel4.RowCount = 7
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Visible = False
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.TabIndex = 1
        '
        'TableLayoutPanel11
        '
        Me.TableLayoutPanel11.ColumnCount = 2
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel11.Controls.Add(Me.Button27, 0, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.TextBox11, 1, 0)
        Me.TableLayoutPanel11.RowCount = 1
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel11.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
        Me.TableLayoutPanel11.TabIndex = 0
        '
        'TextBox11
        '
        Me.TextBox11.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.TabIndex = 0
        '
        'Button27
        '
        Me.Button27.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button27.Text = ""
        Me.Button27.Enabled = False
        Me.Button27.Name = "Button27"
        Me.Button27.TabIndex = 1
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.ColumnCount = 3
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.333333333333336!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.333333333333336!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.333333333333336!))
        Me.TableLayoutPanel10.Controls.Add(Me.Button26, 0, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.TextBox10, 1, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.Button25, 2, 0)
        Me.TableLayoutPanel10.RowCount = 1
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel10.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.TabIndex = 1
        '
        'TextBox10
        '
        Me.TextBox10.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.TabIndex = 0
        '
        'Button26
        '
        Me.Button26.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button26.Text = ""
        Me.Button26.Enabled = False
        Me.Button26.Name = "Button26"
        Me.Button26.TabIndex = 1
        '
        'Button25
        '
        Me.Button25.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button25.Text = ""
        Me.Button25.Enabled = False
        Me.Button25.Name = "Button25"
        Me.Button25.TabIndex = 2
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.ColumnCount = 2
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel9.Controls.Add(Me.Button24, 0, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.TextBox9, 1, 0)
        Me.TableLayoutPanel9.RowCount = 1
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel9.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.TabIndex = 2
        '
        'TextBox9
        '
        Me.TextBox9.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.TabIndex = 0
        '
        'Button24
        '
        Me.Button24.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button24.Text = "PULG. Ø"
        Me.Button24.Name = "Button24"
        Me.Button24.TabIndex = 1
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.ColumnCount = 2
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.Button22, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.TextBox8, 1, 0)
        Me.TableLayoutPanel8.RowCount = 1
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel8.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.TabIndex = 3
        '
        'TextBox8
        '
        Me.TextBox8.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.TabIndex = 0
        '
        'Button22
        '
        Me.Button22.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button22.Text = "PULG. Ø"
        Me.Button22.Name = "Button22"
        Me.Button22.TabIndex = 1
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 3
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.333333333333336!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.333333333333336!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.333333333333336!))
        Me.TableLayoutPanel7.Controls.Add(Me.Button21, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.TextBox7, 1, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.Button23, 2, 0)
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel7.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.TabIndex = 4
        '
        'TextBox7
        '
        Me.TextBox7.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.TabIndex = 0
        '
        'Button21
        '
        Me.Button21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button21.Text = ""
        Me.Button21.Enabled = False
        Me.Button21.Name = "Button21"
        Me.Button21.TabIndex = 1
        '
        'Button23
        '
        Me.Button23.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button23.Text = ""
        Me.Button23.Enabled = False
        Me.Button23.Name = "Button23"
        Me.Button23.TabIndex = 2
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 4
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.Button15, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.TextBox6, 1, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.Button18, 2, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.Button14, 3, 0)
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.TabIndex = 5
        '
        'TextBox6
        '
        Me.TextBox6.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.TabIndex = 0
        '
        'Button15
        '
        Me.Button15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button15.Text = ""
        Me.Button15.Enabled = False
        Me.Button15.Name = "Button15"
        Me.Button15.TabIndex = 1
        '
        'Button18
        '
        Me.Button18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button18.Text = ""
        Me.Button18.Enabled = False
        Me.Button18.Name = "Button18"
        Me.Button18.TabIndex = 2
        '
        'Button14
        '
        Me.Button14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button14.Text = ""
        Me.Button14.Enabled = False
        Me.Button14.Name = "Button14"
        Me.Button14.TabIndex = 3
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.TabIndex = 6
        '
        'ComboBox1
        '
        Me.ComboBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.TabIndex = 7
        '
        'Button16
        '
        Me.Button16.Text = "Isométrico"
        Me.Button16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button16.Name = "Button16"
        Me.Button16.TabIndex = 8
        '
        'Button17
        '
        Me.Button17.Text = "Spool"
        Me.Button17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button17.Name = "Button17"
        Me.Button17.TabIndex = 9
        '
        'ComboBox3
        '
        Me.ComboBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.TabIndex = 10
        '
        'Button20
        '
        Me.Button20.Text = "Listas"
        Me.Button20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button20.Name = "Button20"
        Me.Button20.TabIndex = 12
        '
        'Button19
        '
        Me.Button19.Text = "MTO"
        Me.Button19.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button19.Name = "Button19"
        Me.Button19.TabIndex = 13
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 6
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.666666666666668!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.666666666666668!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.666666666666668!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.666666666666668!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.666666666666668!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.666666666666668!))
        Me.TableLayoutPanel5.Controls.Add(Me.Label269, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox69, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Button1, 2, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox5, 3, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Button12, 4, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox1, 5, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Button106, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox68, 1, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.Button107, 2, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.Button109, 3, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.Button115, 4, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.Button13, 5, 1)
        Me.TableLayoutPanel5.RowCount = 3
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.TabIndex = 0
        '
        'TextBox5
        '
        Me.TextBox5.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.TabIndex = 10
        '
        'Button1
        '
        Me.Button1.Text = "Coste / colada"
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button1.Name = "Button1"
        Me.Button1.TabIndex = 11
        '
        'SplitContainer6
        '
        Me.SplitContainer6.Panel1.Controls.Add(Me.TableLayoutPanel5)
        Me.SplitContainer6.Panel2.Controls.Add(Me.TableLayoutPanel3)
        Me.SplitContainer6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer6.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer6.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.SplitContainer6.Size = New System.Drawing.Size(806, 70)
        Me.SplitContainer6.SplitterDistance = 412
        Me.SplitContainer6.Name = "SplitContainer6"
        Me.SplitContainer6.TabIndex = 0
        '
        'Button28
        '
        Me.Button28.Location = New System.Drawing.Point(745, 4)
        Me.Button28.Size = New System.Drawing.Size(60, 27)
        Me.Button28.Text = ""
        Me.Button28.Enabled = False
        Me.Button28.Name = "Button28"
        Me.Button28.TabIndex = 3
        '
        'ComboBox6
        '
        Me.ComboBox6.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.TabIndex = 14
        '
        'SplitContainer7
        '
        Me.SplitContainer7.Panel1.Controls.Add(Me.Panel43)
        Me.SplitContainer7.Panel1.Controls.Add(Me.TextBox63)
        Me.SplitContainer7.Panel1.Controls.Add(Me.Button100)
        Me.SplitContainer7.Panel1.Controls.Add(Me.Button28)
        Me.SplitContainer7.Panel1.Controls.Add(Me.Button29)
        Me.SplitContainer7.Panel2.Controls.Add(Me.DataGridView22)
        Me.SplitContainer7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer7.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer7.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer7.Size = New System.Drawing.Size(960, 380)
        Me.SplitContainer7.SplitterDistance = 34
        Me.SplitContainer7.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer7.Name = "SplitContainer7"
        Me.SplitContainer7.TabIndex = 0
        '
        'Button29
        '
        Me.Button29.Location = New System.Drawing.Point(810, 4)
        Me.Button29.Size = New System.Drawing.Size(60, 27)
        Me.Button29.Text = ""
        Me.Button29.Enabled = False
        Me.Button29.Name = "Button29"
        Me.Button29.TabIndex = 4
        '
        'BackgroundWorker1
        '
        '
        'ControlMateriales
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1350, 820)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Control de materiales"
        Me.Controls.Add(Me.SplitContainer25)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "ControlMateriales"
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.PerformLayout()
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.Panel2.PerformLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel1.PerformLayout()
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.Panel2.PerformLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel1.PerformLayout()
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        Me.SplitContainer4.Panel2.PerformLayout()
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4.ResumeLayout(False)
        Me.SplitContainer5.Panel1.ResumeLayout(False)
        Me.SplitContainer5.Panel1.PerformLayout()
        Me.SplitContainer5.Panel2.ResumeLayout(False)
        Me.SplitContainer5.Panel2.PerformLayout()
        CType(Me.SplitContainer5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer5.ResumeLayout(False)
        Me.SplitContainer16.Panel1.ResumeLayout(False)
        Me.SplitContainer16.Panel1.PerformLayout()
        Me.SplitContainer16.Panel2.ResumeLayout(False)
        Me.SplitContainer16.Panel2.PerformLayout()
        CType(Me.SplitContainer16, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer16.ResumeLayout(False)
        Me.SplitContainer17.Panel1.ResumeLayout(False)
        Me.SplitContainer17.Panel1.PerformLayout()
        Me.SplitContainer17.Panel2.ResumeLayout(False)
        Me.SplitContainer17.Panel2.PerformLayout()
        CType(Me.SplitContainer17, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer17.ResumeLayout(False)
        CType(Me.DataGridView24, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer19.Panel1.ResumeLayout(False)
        Me.SplitContainer19.Panel1.PerformLayout()
        Me.SplitContainer19.Panel2.ResumeLayout(False)
        Me.SplitContainer19.Panel2.PerformLayout()
        CType(Me.SplitContainer19, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer19.ResumeLayout(False)
        Me.SplitContainer10.Panel1.ResumeLayout(False)
        Me.SplitContainer10.Panel1.PerformLayout()
        Me.SplitContainer10.Panel2.ResumeLayout(False)
        Me.SplitContainer10.Panel2.PerformLayout()
        CType(Me.SplitContainer10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer10.ResumeLayout(False)
        CType(Me.DataGridView23, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel43.ResumeLayout(False)
        Me.Panel43.PerformLayout()
        CType(Me.DataGridView22, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.SplitContainer25.Panel1.ResumeLayout(False)
        Me.SplitContainer25.Panel1.PerformLayout()
        Me.SplitContainer25.Panel2.ResumeLayout(False)
        Me.SplitContainer25.Panel2.PerformLayout()
        CType(Me.SplitContainer25, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer25.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.SplitContainer20.Panel1.ResumeLayout(False)
        Me.SplitContainer20.Panel1.PerformLayout()
        Me.SplitContainer20.Panel2.ResumeLayout(False)
        Me.SplitContainer20.Panel2.PerformLayout()
        CType(Me.SplitContainer20, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer20.ResumeLayout(False)
        Me.SplitContainer21.Panel1.ResumeLayout(False)
        Me.SplitContainer21.Panel1.PerformLayout()
        Me.SplitContainer21.Panel2.ResumeLayout(False)
        Me.SplitContainer21.Panel2.PerformLayout()
        CType(Me.SplitContainer21, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer21.ResumeLayout(False)
        Me.SplitContainer22.Panel1.ResumeLayout(False)
        Me.SplitContainer22.Panel1.PerformLayout()
        Me.SplitContainer22.Panel2.ResumeLayout(False)
        Me.SplitContainer22.Panel2.PerformLayout()
        CType(Me.SplitContainer22, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer22.ResumeLayout(False)
        CType(Me.DataGridView25, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.TableLayoutPanel11.ResumeLayout(False)
        Me.TableLayoutPanel11.PerformLayout()
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.TableLayoutPanel10.PerformLayout()
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel9.PerformLayout()
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.SplitContainer6.Panel1.ResumeLayout(False)
        Me.SplitContainer6.Panel1.PerformLayout()
        Me.SplitContainer6.Panel2.ResumeLayout(False)
        Me.SplitContainer6.Panel2.PerformLayout()
        CType(Me.SplitContainer6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer6.ResumeLayout(False)
        Me.SplitContainer7.Panel1.ResumeLayout(False)
        Me.SplitContainer7.Panel1.PerformLayout()
        Me.SplitContainer7.Panel2.ResumeLayout(False)
        Me.SplitContainer7.Panel2.PerformLayout()
        CType(Me.SplitContainer7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer7.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
End Class
