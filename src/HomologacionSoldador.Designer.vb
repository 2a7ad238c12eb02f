Partial Class HomologacionSoldador
    Inherits System.Windows.Forms.Form

    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents SplitContainer2 As SplitContainer
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents SplitContainer3 As SplitContainer
    Friend WithEvents SplitContainer4 As SplitContainer
    Friend WithEvents SplitContainer5 As SplitContainer
    Friend WithEvents Button41 As Button
    Friend WithEvents Button40 As Button
    Friend WithEvents Button39 As Button
    Friend WithEvents Button38 As Button
    Friend WithEvents DateTimePicker1 As DateTimePicker
    Friend WithEvents TableLayoutPanel10 As TableLayoutPanel
    Friend WithEvents ComboBox2 As ComboBox
    Friend WithEvents Button3 As Button
    Friend WithEvents ComboBox3 As ComboBox
    Friend WithEvents Button86 As Button
    Friend WithEvents Button49 As Button
    Friend WithEvents DateTimePicker2 As DateTimePicker
    Friend WithEvents Button51 As Button
    Friend WithEvents ComboBox4 As ComboBox
    Friend WithEvents btp2 As Button
    Friend WithEvents btmaterial2 As Button
    Friend WithEvents btdiseno As Button
    Friend WithEvents Label18 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents TableLayoutPanel16 As TableLayoutPanel
    Friend WithEvents TextBox28 As TextBox
    Friend WithEvents TextBox27 As TextBox
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents btsmaw As Button
    Friend WithEvents btgtaw As Button
    Friend WithEvents btp1 As Button
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents bttipoun As Button
    Friend WithEvents btmaterial1 As Button
    Friend WithEvents TableLayoutPanel13 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel17 As TableLayoutPanel
    Friend WithEvents btnvisor_3 As Button
    Friend WithEvents btndown_3 As Button
    Friend WithEvents btndoc_3 As Button
    Friend WithEvents TextBox6 As TextBox
    Friend WithEvents Button2 As Button
    Friend WithEvents Button47 As Button
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents Button46 As Button
    Friend WithEvents Button45 As Button
    Friend WithEvents Button44 As Button
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Button43 As Button
    Friend WithEvents TextBox14 As TextBox
    Friend WithEvents Button42 As Button
    Friend WithEvents SplitContainer6 As SplitContainer
    Friend WithEvents ComboBox5 As ComboBox
    Friend WithEvents Button6 As Button
    Friend WithEvents Button5 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents Button9 As Button
    Friend WithEvents TextBox5 As TextBox
    Friend WithEvents Button48 As Button
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents TextBox7 As TextBox
    Friend WithEvents Button10 As Button
    Friend WithEvents ComboBox6 As ComboBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.SplitContainer8 = New System.Windows.Forms.SplitContainer()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.AxAcroPDF2 = New AxAcroPDFLib.AxAcroPDF()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.btpqrinf_5 = New System.Windows.Forms.Button()
        Me.btpqrend_6 = New System.Windows.Forms.Button()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer5 = New System.Windows.Forms.SplitContainer()
        Me.Button41 = New System.Windows.Forms.Button()
        Me.Button40 = New System.Windows.Forms.Button()
        Me.Button39 = New System.Windows.Forms.Button()
        Me.Button38 = New System.Windows.Forms.Button()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.Button86 = New System.Windows.Forms.Button()
        Me.Button49 = New System.Windows.Forms.Button()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.Button51 = New System.Windows.Forms.Button()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.btp2 = New System.Windows.Forms.Button()
        Me.btmaterial2 = New System.Windows.Forms.Button()
        Me.btdiseno = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel16 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox28 = New System.Windows.Forms.TextBox()
        Me.TextBox27 = New System.Windows.Forms.TextBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.btsmaw = New System.Windows.Forms.Button()
        Me.btgtaw = New System.Windows.Forms.Button()
        Me.btp1 = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.bttipoun = New System.Windows.Forms.Button()
        Me.btmaterial1 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel13 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel17 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnvisor_3 = New System.Windows.Forms.Button()
        Me.btndown_3 = New System.Windows.Forms.Button()
        Me.btndoc_3 = New System.Windows.Forms.Button()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button47 = New System.Windows.Forms.Button()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Button46 = New System.Windows.Forms.Button()
        Me.Button45 = New System.Windows.Forms.Button()
        Me.Button44 = New System.Windows.Forms.Button()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Button43 = New System.Windows.Forms.Button()
        Me.TextBox14 = New System.Windows.Forms.TextBox()
        Me.Button42 = New System.Windows.Forms.Button()
        Me.SplitContainer6 = New System.Windows.Forms.SplitContainer()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.Button48 = New System.Windows.Forms.Button()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.ComboBox6 = New System.Windows.Forms.ComboBox()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.btnvisor_5 = New System.Windows.Forms.Button()
        Me.btndown_5 = New System.Windows.Forms.Button()
        Me.btndoc_5 = New System.Windows.Forms.Button()
        Me.SplitContainer9 = New System.Windows.Forms.SplitContainer()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.SplitContainer10 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.Button18 = New System.Windows.Forms.Button()
        CType(Me.SplitContainer8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer8.Panel1.SuspendLayout()
        Me.SplitContainer8.Panel2.SuspendLayout()
        Me.SplitContainer8.SuspendLayout()
        CType(Me.AxAcroPDF2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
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
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        CType(Me.SplitContainer5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer5.Panel1.SuspendLayout()
        Me.SplitContainer5.Panel2.SuspendLayout()
        Me.SplitContainer5.SuspendLayout()
        Me.TableLayoutPanel10.SuspendLayout()
        Me.TableLayoutPanel16.SuspendLayout()
        Me.TableLayoutPanel13.SuspendLayout()
        Me.TableLayoutPanel17.SuspendLayout()
        CType(Me.SplitContainer6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer6.Panel1.SuspendLayout()
        Me.SplitContainer6.Panel2.SuspendLayout()
        Me.SplitContainer6.SuspendLayout()
        CType(Me.SplitContainer9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer9.Panel1.SuspendLayout()
        Me.SplitContainer9.Panel2.SuspendLayout()
        Me.SplitContainer9.SuspendLayout()
        CType(Me.SplitContainer10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer10.Panel1.SuspendLayout()
        Me.SplitContainer10.Panel2.SuspendLayout()
        Me.SplitContainer10.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer8
        '
        Me.SplitContainer8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer8.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer8.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer8.Size = New System.Drawing.Size(626, 393)
        Me.SplitContainer8.SplitterDistance = 200
        Me.SplitContainer8.Name = "SplitContainer8"
        Me.SplitContainer8.TabIndex = 0
        '
        'OpenFileDialog1
        '
        '
        'AxAcroPDF2
        '
        Me.AxAcroPDF2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AxAcroPDF2.Size = New System.Drawing.Size(430, 727)
        Me.AxAcroPDF2.Name = "AxAcroPDF2"
        Me.AxAcroPDF2.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel2.Controls.Add(Me.btndoc_5, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnvisor_5, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btndown_5, 2, 0)
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'btpqrinf_5
        '
        Me.btpqrinf_5.Text = "Informe PQR"
        Me.btpqrinf_5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btpqrinf_5.Name = "btpqrinf_5"
        Me.btpqrinf_5.TabIndex = 0
        '
        'btpqrend_6
        '
        Me.btpqrend_6.Text = "END PQR"
        Me.btpqrend_6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btpqrend_6.Name = "btpqrend_6"
        Me.btpqrend_6.TabIndex = 1
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer9)
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.SplitContainer1.Size = New System.Drawing.Size(1584, 861)
        Me.SplitContainer1.SplitterDistance = 1150
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.TabIndex = 0
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.SplitContainer3)
        Me.SplitContainer2.Panel2.Controls.Add(Me.SplitContainer4)
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer2.Size = New System.Drawing.Size(1150, 861)
        Me.SplitContainer2.SplitterDistance = 300
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.TabIndex = 0
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 65.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Button48, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ComboBox1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button51, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ComboBox4, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Button3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ComboBox2, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Button86, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ComboBox3, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Button10, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.ComboBox6, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Button49, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.DateTimePicker2, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Button4, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel17, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Button1, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.ComboBox5, 1, 7)
        Me.TableLayoutPanel1.RowCount = 9
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.AutoScroll = True
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitContainer3.Panel2.Controls.Add(Me.TableLayoutPanel16)
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.SplitContainer3.Size = New System.Drawing.Size(1150, 300)
        Me.SplitContainer3.SplitterDistance = 560
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.TabIndex = 0
        '
        'SplitContainer4
        '
        Me.SplitContainer4.Panel1.Controls.Add(Me.SplitContainer6)
        Me.SplitContainer4.Panel2.Controls.Add(Me.SplitContainer5)
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer4.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.SplitContainer4.Size = New System.Drawing.Size(1150, 557)
        Me.SplitContainer4.SplitterDistance = 420
        Me.SplitContainer4.Name = "SplitContainer4"
        Me.SplitContainer4.TabIndex = 0
        '
        'SplitContainer5
        '
        Me.SplitContainer5.Panel1.Controls.Add(Me.TableLayoutPanel13)
        Me.SplitContainer5.Panel1.Controls.Add(Me.TableLayoutPanel10)
        Me.SplitContainer5.Panel2.Controls.Add(Me.SplitContainer8)
        Me.SplitContainer5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer5.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer5.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer5.Size = New System.Drawing.Size(626, 557)
        Me.SplitContainer5.SplitterDistance = 195
        Me.SplitContainer5.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer5.Name = "SplitContainer5"
        Me.SplitContainer5.TabIndex = 0
        '
        'Button41
        '
        Me.Button41.Text = "Registrar"
        Me.Button41.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button41.Name = "Button41"
        Me.Button41.TabIndex = 0
        '
        'Button40
        '
        Me.Button40.Text = ""
        Me.Button40.Enabled = False
        Me.Button40.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button40.Name = "Button40"
        Me.Button40.TabIndex = 1
        '
        'Button39
        '
        Me.Button39.Text = "Sólo Alta"
        Me.Button39.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button39.Name = "Button39"
        Me.Button39.TabIndex = 2
        '
        'Button38
        '
        Me.Button38.Text = ""
        Me.Button38.Enabled = False
        Me.Button38.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button38.Name = "Button38"
        Me.Button38.TabIndex = 3
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.TabIndex = 4
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.ColumnCount = 5
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel10.Controls.Add(Me.DateTimePicker1, 0, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.Button39, 1, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.Button15, 2, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.Button41, 3, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.Button18, 4, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.Button5, 0, 1)
        Me.TableLayoutPanel10.Controls.Add(Me.Button6, 1, 1)
        Me.TableLayoutPanel10.Controls.Add(Me.Button38, 2, 1)
        Me.TableLayoutPanel10.Controls.Add(Me.Button40, 3, 1)
        Me.TableLayoutPanel10.RowCount = 2
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel10.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(626, 64)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.TabIndex = 0
        '
        'ComboBox2
        '
        Me.ComboBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.TabIndex = 0
        '
        'Button3
        '
        Me.Button3.Text = "PQR"
        Me.Button3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button3.Name = "Button3"
        Me.Button3.TabIndex = 1
        '
        'ComboBox3
        '
        Me.ComboBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.TabIndex = 2
        '
        'Button86
        '
        Me.Button86.Text = "Laboratorio"
        Me.Button86.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button86.Name = "Button86"
        Me.Button86.TabIndex = 3
        '
        'Button49
        '
        Me.Button49.Text = "Fecha proceso"
        Me.Button49.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button49.Name = "Button49"
        Me.Button49.TabIndex = 4
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.TabIndex = 5
        '
        'Button51
        '
        Me.Button51.Text = "WPS"
        Me.Button51.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button51.Name = "Button51"
        Me.Button51.TabIndex = 6
        '
        'ComboBox4
        '
        Me.ComboBox4.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.TabIndex = 7
        '
        'btp2
        '
        Me.btp2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btp2.Name = "btp2"
        Me.btp2.TabIndex = 0
        '
        'btmaterial2
        '
        Me.btmaterial2.Tag = "0"
        Me.btmaterial2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btmaterial2.Name = "btmaterial2"
        Me.btmaterial2.TabIndex = 1
        '
        'btdiseno
        '
        Me.btdiseno.Tag = "0"
        Me.btdiseno.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btdiseno.Name = "btdiseno"
        Me.btdiseno.TabIndex = 2
        '
        'Label18
        '
        Me.Label18.Text = "Todos los espesores"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label18.Name = "Label18"
        Me.Label18.TabIndex = 3
        '
        'Label17
        '
        Me.Label17.Text = "Espesor 2"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label17.Name = "Label17"
        Me.Label17.TabIndex = 4
        '
        'TableLayoutPanel16
        '
        Me.TableLayoutPanel16.ColumnCount = 3
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 34.0!))
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        Me.TableLayoutPanel16.Controls.Add(Me.Label10, 0, 0)
        Me.TableLayoutPanel16.Controls.Add(Me.btmaterial1, 1, 0)
        Me.TableLayoutPanel16.Controls.Add(Me.btp1, 2, 0)
        Me.TableLayoutPanel16.Controls.Add(Me.Label11, 0, 1)
        Me.TableLayoutPanel16.Controls.Add(Me.btmaterial2, 1, 1)
        Me.TableLayoutPanel16.Controls.Add(Me.btp2, 2, 1)
        Me.TableLayoutPanel16.Controls.Add(Me.Label12, 0, 2)
        Me.TableLayoutPanel16.Controls.Add(Me.btgtaw, 1, 2)
        Me.TableLayoutPanel16.Controls.Add(Me.Label13, 0, 3)
        Me.TableLayoutPanel16.Controls.Add(Me.btsmaw, 1, 3)
        Me.TableLayoutPanel16.Controls.Add(Me.Label14, 0, 4)
        Me.TableLayoutPanel16.Controls.Add(Me.bttipoun, 1, 4)
        Me.TableLayoutPanel16.Controls.Add(Me.Label15, 0, 5)
        Me.TableLayoutPanel16.Controls.Add(Me.btdiseno, 1, 5)
        Me.TableLayoutPanel16.Controls.Add(Me.Label16, 0, 6)
        Me.TableLayoutPanel16.Controls.Add(Me.TextBox27, 1, 6)
        Me.TableLayoutPanel16.Controls.Add(Me.Label17, 0, 7)
        Me.TableLayoutPanel16.Controls.Add(Me.TextBox28, 1, 7)
        Me.TableLayoutPanel16.Controls.Add(Me.Label18, 0, 8)
        Me.TableLayoutPanel16.Controls.Add(Me.CheckBox1, 1, 8)
        Me.TableLayoutPanel16.RowCount = 10
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel16.AutoScroll = True
        Me.TableLayoutPanel16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel16.Name = "TableLayoutPanel16"
        Me.TableLayoutPanel16.TabIndex = 0
        '
        'TextBox28
        '
        Me.TextBox28.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox28.Name = "TextBox28"
        Me.TextBox28.TabIndex = 5
        '
        'TextBox27
        '
        Me.TextBox27.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox27.Name = "TextBox27"
        Me.TextBox27.TabIndex = 6
        '
        'CheckBox1
        '
        Me.CheckBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.TabIndex = 7
        '
        'btsmaw
        '
        Me.btsmaw.Text = "NO"
        Me.btsmaw.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btsmaw.Name = "btsmaw"
        Me.btsmaw.TabIndex = 8
        '
        'btgtaw
        '
        Me.btgtaw.Text = "NO"
        Me.btgtaw.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btgtaw.Name = "btgtaw"
        Me.btgtaw.TabIndex = 9
        '
        'btp1
        '
        Me.btp1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btp1.Name = "btp1"
        Me.btp1.TabIndex = 10
        '
        'Label10
        '
        Me.Label10.Text = "Material 1"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label10.Name = "Label10"
        Me.Label10.TabIndex = 11
        '
        'Label11
        '
        Me.Label11.Text = "Material 2"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label11.Name = "Label11"
        Me.Label11.TabIndex = 12
        '
        'Label12
        '
        Me.Label12.Text = "GTAW"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label12.Name = "Label12"
        Me.Label12.TabIndex = 13
        '
        'Label13
        '
        Me.Label13.Text = "SMAW"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label13.Name = "Label13"
        Me.Label13.TabIndex = 14
        '
        'Label14
        '
        Me.Label14.Text = "Tipo de unión"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label14.Name = "Label14"
        Me.Label14.TabIndex = 15
        '
        'Label15
        '
        Me.Label15.Text = "Diseño"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label15.Name = "Label15"
        Me.Label15.TabIndex = 16
        '
        'Label16
        '
        Me.Label16.Text = "Espesor 1"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label16.Name = "Label16"
        Me.Label16.TabIndex = 17
        '
        'bttipoun
        '
        Me.bttipoun.Tag = "0"
        Me.bttipoun.Dock = System.Windows.Forms.DockStyle.Fill
        Me.bttipoun.Name = "bttipoun"
        Me.bttipoun.TabIndex = 18
        '
        'btmaterial1
        '
        Me.btmaterial1.Tag = "0"
        Me.btmaterial1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btmaterial1.Name = "btmaterial1"
        Me.btmaterial1.TabIndex = 19
        '
        'TableLayoutPanel13
        '
        Me.TableLayoutPanel13.ColumnCount = 4
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel13.Controls.Add(Me.Button43, 0, 0)
        Me.TableLayoutPanel13.Controls.Add(Me.TextBox1, 1, 0)
        Me.TableLayoutPanel13.Controls.Add(Me.Button44, 2, 0)
        Me.TableLayoutPanel13.Controls.Add(Me.TextBox2, 3, 0)
        Me.TableLayoutPanel13.Controls.Add(Me.Button45, 0, 1)
        Me.TableLayoutPanel13.Controls.Add(Me.TextBox3, 1, 1)
        Me.TableLayoutPanel13.Controls.Add(Me.Button46, 2, 1)
        Me.TableLayoutPanel13.Controls.Add(Me.TextBox4, 3, 1)
        Me.TableLayoutPanel13.Controls.Add(Me.Button42, 0, 2)
        Me.TableLayoutPanel13.Controls.Add(Me.TextBox14, 1, 2)
        Me.TableLayoutPanel13.Controls.Add(Me.Button2, 2, 2)
        Me.TableLayoutPanel13.Controls.Add(Me.TextBox5, 3, 2)
        Me.TableLayoutPanel13.Controls.Add(Me.Button47, 0, 3)
        Me.TableLayoutPanel13.Controls.Add(Me.TextBox6, 1, 3)
        Me.TableLayoutPanel13.Controls.Add(Me.Button9, 2, 3)
        Me.TableLayoutPanel13.Controls.Add(Me.TextBox7, 3, 3)
        Me.TableLayoutPanel13.RowCount = 5
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel13.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel13.Size = New System.Drawing.Size(626, 124)
        Me.TableLayoutPanel13.Name = "TableLayoutPanel13"
        Me.TableLayoutPanel13.TabIndex = 1
        '
        'TableLayoutPanel17
        '
        Me.TableLayoutPanel17.ColumnCount = 3
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel17.Controls.Add(Me.btndoc_3, 0, 0)
        Me.TableLayoutPanel17.Controls.Add(Me.btnvisor_3, 1, 0)
        Me.TableLayoutPanel17.Controls.Add(Me.btndown_3, 2, 0)
        Me.TableLayoutPanel17.RowCount = 1
        Me.TableLayoutPanel17.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel17.Name = "TableLayoutPanel17"
        Me.TableLayoutPanel17.TabIndex = 8
        '
        'btnvisor_3
        '
        Me.btnvisor_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnvisor_3.Text = "Ver WPS"
        Me.btnvisor_3.Margin = New System.Windows.Forms.Padding(0)
        Me.btnvisor_3.Name = "btnvisor_3"
        Me.btnvisor_3.TabIndex = 0
        '
        'btndown_3
        '
        Me.btndown_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btndown_3.Text = "Descargar WPS"
        Me.btndown_3.Margin = New System.Windows.Forms.Padding(0)
        Me.btndown_3.Name = "btndown_3"
        Me.btndown_3.TabIndex = 1
        '
        'btndoc_3
        '
        Me.btndoc_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btndoc_3.Text = "Subir WPS"
        Me.btndoc_3.Margin = New System.Windows.Forms.Padding(0)
        Me.btndoc_3.Name = "btndoc_3"
        Me.btndoc_3.TabIndex = 2
        '
        'TextBox6
        '
        Me.TextBox6.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.TabIndex = 0
        '
        'Button2
        '
        Me.Button2.Text = "Código"
        Me.Button2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button2.Name = "Button2"
        Me.Button2.TabIndex = 1
        '
        'Button47
        '
        Me.Button47.Text = ""
        Me.Button47.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button47.Name = "Button47"
        Me.Button47.TabIndex = 2
        '
        'TextBox4
        '
        Me.TextBox4.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.TabIndex = 3
        '
        'TextBox2
        '
        Me.TextBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.TabIndex = 4
        '
        'Button46
        '
        Me.Button46.Text = "Cód. BP"
        Me.Button46.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button46.Name = "Button46"
        Me.Button46.TabIndex = 5
        '
        'Button45
        '
        Me.Button45.Text = "DNI"
        Me.Button45.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button45.Name = "Button45"
        Me.Button45.TabIndex = 6
        '
        'Button44
        '
        Me.Button44.Text = "Cód. Portugal"
        Me.Button44.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button44.Name = "Button44"
        Me.Button44.TabIndex = 7
        '
        'TextBox3
        '
        Me.TextBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.TabIndex = 8
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.TabIndex = 9
        '
        'Button43
        '
        Me.Button43.Text = "Cód. soldador"
        Me.Button43.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button43.Name = "Button43"
        Me.Button43.TabIndex = 10
        '
        'TextBox14
        '
        Me.TextBox14.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.TabIndex = 11
        '
        'Button42
        '
        Me.Button42.Text = "Nombre"
        Me.Button42.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button42.Name = "Button42"
        Me.Button42.TabIndex = 12
        '
        'SplitContainer6
        '
        Me.SplitContainer6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer6.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer6.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer6.Size = New System.Drawing.Size(520, 557)
        Me.SplitContainer6.SplitterDistance = 270
        Me.SplitContainer6.Name = "SplitContainer6"
        Me.SplitContainer6.TabIndex = 0
        '
        'ComboBox5
        '
        Me.ComboBox5.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.TabIndex = 9
        '
        'Button6
        '
        Me.Button6.Text = "No favorable"
        Me.Button6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button6.Name = "Button6"
        Me.Button6.TabIndex = 5
        '
        'Button5
        '
        Me.Button5.Text = "Favorable"
        Me.Button5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button5.Name = "Button5"
        Me.Button5.TabIndex = 6
        '
        'Button4
        '
        Me.Button4.Text = "Crear proceso"
        Me.Button4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button4.Name = "Button4"
        Me.Button4.TabIndex = 10
        '
        'Button1
        '
        Me.Button1.Text = "Proceso"
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button1.Name = "Button1"
        Me.Button1.TabIndex = 11
        '
        'Button9
        '
        Me.Button9.Text = ""
        Me.Button9.Enabled = False
        Me.Button9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button9.Name = "Button9"
        Me.Button9.TabIndex = 13
        '
        'TextBox5
        '
        Me.TextBox5.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.TabIndex = 14
        '
        'Button48
        '
        Me.Button48.Text = "Delegación"
        Me.Button48.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button48.Name = "Button48"
        Me.Button48.TabIndex = 12
        '
        'ComboBox1
        '
        Me.ComboBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.TabIndex = 13
        '
        'TextBox7
        '
        Me.TextBox7.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.TabIndex = 15
        '
        'Button10
        '
        Me.Button10.Text = "Solicitado por"
        Me.Button10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button10.Name = "Button10"
        Me.Button10.TabIndex = 14
        '
        'ComboBox6
        '
        Me.ComboBox6.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.TabIndex = 15
        '
        'BackgroundWorker1
        '
        '
        'btnvisor_5
        '
        Me.btnvisor_5.Text = "Ver"
        Me.btnvisor_5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnvisor_5.Name = "btnvisor_5"
        Me.btnvisor_5.TabIndex = 0
        '
        'btndown_5
        '
        Me.btndown_5.Text = "Descargar"
        Me.btndown_5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btndown_5.Name = "btndown_5"
        Me.btndown_5.TabIndex = 1
        '
        'btndoc_5
        '
        Me.btndoc_5.Text = "Subir"
        Me.btndoc_5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btndoc_5.Name = "btndoc_5"
        Me.btndoc_5.TabIndex = 2
        '
        'SplitContainer9
        '
        Me.SplitContainer9.Panel1.Controls.Add(Me.SplitContainer10)
        Me.SplitContainer9.Panel2.Controls.Add(Me.AxAcroPDF2)
        Me.SplitContainer9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer9.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer9.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer9.Size = New System.Drawing.Size(430, 861)
        Me.SplitContainer9.SplitterDistance = 270
        Me.SplitContainer9.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer9.Name = "SplitContainer9"
        Me.SplitContainer9.TabIndex = 0
        '
        'FolderBrowserDialog1
        '
        '
        'Button14
        '
        Me.Button14.Text = ""
        Me.Button14.Enabled = False
        Me.Button14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button14.Name = "Button14"
        Me.Button14.TabIndex = 2
        '
        'Button13
        '
        Me.Button13.Text = ""
        Me.Button13.Enabled = False
        Me.Button13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button13.Name = "Button13"
        Me.Button13.TabIndex = 3
        '
        'Button12
        '
        Me.Button12.Text = ""
        Me.Button12.Enabled = False
        Me.Button12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button12.Name = "Button12"
        Me.Button12.TabIndex = 4
        '
        'Button11
        '
        Me.Button11.Text = ""
        Me.Button11.Enabled = False
        Me.Button11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button11.Name = "Button11"
        Me.Button11.TabIndex = 5
        '
        'Button8
        '
        Me.Button8.Text = ""
        Me.Button8.Enabled = False
        Me.Button8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button8.Name = "Button8"
        Me.Button8.TabIndex = 6
        '
        'Button7
        '
        Me.Button7.Text = ""
        Me.Button7.Enabled = False
        Me.Button7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button7.Name = "Button7"
        Me.Button7.TabIndex = 7
        '
        'TextBox13
        '
        Me.TextBox13.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.TabIndex = 1
        '
        'TextBox12
        '
        Me.TextBox12.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.TabIndex = 2
        '
        'TextBox11
        '
        Me.TextBox11.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.TabIndex = 8
        '
        'TextBox10
        '
        Me.TextBox10.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.TabIndex = 9
        '
        'TextBox9
        '
        Me.TextBox9.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.TabIndex = 10
        '
        'TextBox8
        '
        Me.TextBox8.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.TabIndex = 11
        '
        'Button15
        '
        Me.Button15.Text = "Convocados"
        Me.Button15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button15.Name = "Button15"
        Me.Button15.TabIndex = 7
        '
        'SplitContainer10
        '
        Me.SplitContainer10.Panel1.Controls.Add(Me.TableLayoutPanel3)
        Me.SplitContainer10.Panel2.Controls.Add(Me.TableLayoutPanel2)
        Me.SplitContainer10.Panel2.Controls.Add(Me.TextBox12)
        Me.SplitContainer10.Panel2.Controls.Add(Me.TextBox13)
        Me.SplitContainer10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer10.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer10.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer10.Size = New System.Drawing.Size(430, 270)
        Me.SplitContainer10.SplitterDistance = 120
        Me.SplitContainer10.Name = "SplitContainer10"
        Me.SplitContainer10.TabIndex = 0
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 4
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.btpqrinf_5, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btpqrend_6, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Button7, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Button8, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Button11, 2, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Button12, 3, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Button13, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Button14, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Button16, 2, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Button17, 3, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBox8, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBox9, 1, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBox10, 2, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBox11, 3, 3)
        Me.TableLayoutPanel3.RowCount = 4
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.SetColumnSpan(Me.btpqrinf_5, 2)
        Me.TableLayoutPanel3.SetColumnSpan(Me.btpqrend_6, 2)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'Button16
        '
        Me.Button16.Text = ""
        Me.Button16.Enabled = False
        Me.Button16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button16.Name = "Button16"
        Me.Button16.TabIndex = 12
        '
        'Button17
        '
        Me.Button17.Text = ""
        Me.Button17.Enabled = False
        Me.Button17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button17.Name = "Button17"
        Me.Button17.TabIndex = 13
        '
        'Button18
        '
        Me.Button18.Text = "Copiar a Excel"
        Me.Button18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button18.Name = "Button18"
        Me.Button18.TabIndex = 8
        '
        'HomologacionSoldador
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1560, 861)
        Me.Text = "Homologación de soldadores"
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "HomologacionSoldador"
        Me.SplitContainer8.Panel1.ResumeLayout(False)
        Me.SplitContainer8.Panel1.PerformLayout()
        Me.SplitContainer8.Panel2.ResumeLayout(False)
        Me.SplitContainer8.Panel2.PerformLayout()
        CType(Me.SplitContainer8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer8.ResumeLayout(False)
        CType(Me.AxAcroPDF2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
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
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.TableLayoutPanel10.PerformLayout()
        Me.TableLayoutPanel16.ResumeLayout(False)
        Me.TableLayoutPanel16.PerformLayout()
        Me.TableLayoutPanel13.ResumeLayout(False)
        Me.TableLayoutPanel13.PerformLayout()
        Me.TableLayoutPanel17.ResumeLayout(False)
        Me.TableLayoutPanel17.PerformLayout()
        Me.SplitContainer6.Panel1.ResumeLayout(False)
        Me.SplitContainer6.Panel1.PerformLayout()
        Me.SplitContainer6.Panel2.ResumeLayout(False)
        Me.SplitContainer6.Panel2.PerformLayout()
        CType(Me.SplitContainer6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer6.ResumeLayout(False)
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
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.ResumeLayout(False)
    End Sub
End Class
