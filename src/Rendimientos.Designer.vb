Partial Class Rendimientos
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SplitContainer24 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer25 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.SplitContainer26 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer27 = New System.Windows.Forms.SplitContainer()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.Button23 = New System.Windows.Forms.Button()
        Me.Button25 = New System.Windows.Forms.Button()
        Me.Button26 = New System.Windows.Forms.Button()
        Me.Button27 = New System.Windows.Forms.Button()
        Me.Button28 = New System.Windows.Forms.Button()
        Me.Button29 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.Button63 = New System.Windows.Forms.Button()
        Me.Button64 = New System.Windows.Forms.Button()
        Me.Button65 = New System.Windows.Forms.Button()
        Me.Button66 = New System.Windows.Forms.Button()
        Me.Button67 = New System.Windows.Forms.Button()
        Me.TextBox43 = New System.Windows.Forms.TextBox()
        Me.TextBox44 = New System.Windows.Forms.TextBox()
        Me.TextBox45 = New System.Windows.Forms.TextBox()
        Me.TextBox46 = New System.Windows.Forms.TextBox()
        Me.TextBox47 = New System.Windows.Forms.TextBox()
        Me.Button61 = New System.Windows.Forms.Button()
        Me.Button62 = New System.Windows.Forms.Button()
        Me.Button68 = New System.Windows.Forms.Button()
        Me.Button69 = New System.Windows.Forms.Button()
        Me.Button70 = New System.Windows.Forms.Button()
        Me.TextBox21 = New System.Windows.Forms.TextBox()
        Me.TextBox48 = New System.Windows.Forms.TextBox()
        Me.TextBox20 = New System.Windows.Forms.TextBox()
        Me.TextBox41 = New System.Windows.Forms.TextBox()
        Me.TextBox42 = New System.Windows.Forms.TextBox()
        Me.TextBox59 = New System.Windows.Forms.TextBox()
        Me.TextBox60 = New System.Windows.Forms.TextBox()
        Me.TextBox61 = New System.Windows.Forms.TextBox()
        Me.TextBox62 = New System.Windows.Forms.TextBox()
        Me.TextBox63 = New System.Windows.Forms.TextBox()
        Me.TextBox64 = New System.Windows.Forms.TextBox()
        Me.TextBox66 = New System.Windows.Forms.TextBox()
        Me.TextBox67 = New System.Windows.Forms.TextBox()
        Me.TextBox68 = New System.Windows.Forms.TextBox()
        Me.TextBox65 = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Button31 = New System.Windows.Forms.Button()
        Me.Button32 = New System.Windows.Forms.Button()
        Me.Button40 = New System.Windows.Forms.Button()
        Me.Button39 = New System.Windows.Forms.Button()
        Me.Button38 = New System.Windows.Forms.Button()
        Me.Button45 = New System.Windows.Forms.Button()
        Me.Button43 = New System.Windows.Forms.Button()
        Me.Button42 = New System.Windows.Forms.Button()
        Me.Button41 = New System.Windows.Forms.Button()
        Me.Button36 = New System.Windows.Forms.Button()
        Me.Button35 = New System.Windows.Forms.Button()
        Me.Button34 = New System.Windows.Forms.Button()
        Me.Button33 = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.TextBox14 = New System.Windows.Forms.TextBox()
        Me.TextBox15 = New System.Windows.Forms.TextBox()
        Me.TextBox16 = New System.Windows.Forms.TextBox()
        Me.TextBox17 = New System.Windows.Forms.TextBox()
        Me.TextBox19 = New System.Windows.Forms.TextBox()
        Me.Button30 = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.TextBox24 = New System.Windows.Forms.TextBox()
        Me.TextBox23 = New System.Windows.Forms.TextBox()
        Me.TextBox22 = New System.Windows.Forms.TextBox()
        Me.Button37 = New System.Windows.Forms.Button()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Button46 = New System.Windows.Forms.Button()
        Me.Button44 = New System.Windows.Forms.Button()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.DataGridView3 = New System.Windows.Forms.DataGridView()
        CType(Me.SplitContainer24, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer24.Panel1.SuspendLayout()
        Me.SplitContainer24.Panel2.SuspendLayout()
        Me.SplitContainer24.SuspendLayout()
        CType(Me.SplitContainer25, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer25.Panel1.SuspendLayout()
        Me.SplitContainer25.Panel2.SuspendLayout()
        Me.SplitContainer25.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        CType(Me.SplitContainer26, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer26.Panel1.SuspendLayout()
        Me.SplitContainer26.Panel2.SuspendLayout()
        Me.SplitContainer26.SuspendLayout()
        CType(Me.SplitContainer27, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer27.Panel1.SuspendLayout()
        Me.SplitContainer27.Panel2.SuspendLayout()
        Me.SplitContainer27.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SplitContainer24
        '
        Me.SplitContainer24.Location = New System.Drawing.Point(482, 8)
        Me.SplitContainer24.Name = "SplitContainer24"
        Me.SplitContainer24.Size = New System.Drawing.Size(120, 28)
        Me.SplitContainer24.SplitterDistance = 58
        Me.SplitContainer24.TabIndex = 3
        '
        'SplitContainer25
        '
        Me.SplitContainer25.Location = New System.Drawing.Point(610, 8)
        Me.SplitContainer25.Name = "SplitContainer25"
        Me.SplitContainer25.Size = New System.Drawing.Size(120, 28)
        Me.SplitContainer25.SplitterDistance = 58
        Me.SplitContainer25.TabIndex = 4
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 6
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.67F))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.67F))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.67F))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.67F))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.67F))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.67F))
        Me.TableLayoutPanel4.Controls.Add(Me.Button2, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Button3, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Button4, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Button5, 3, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Button6, 4, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Button7, 5, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Button14, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Button15, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Button16, 2, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Button17, 3, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Button18, 4, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Button1, 5, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Button26, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.Button27, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.Button28, 2, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.Button29, 3, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.Button30, 4, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.Button44, 5, 2)
        Me.TableLayoutPanel4.RowCount = 3
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(8, 44)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(840, 96)
        Me.TableLayoutPanel4.TabIndex = 7
        '
        'SplitContainer26
        '
        Me.SplitContainer26.Location = New System.Drawing.Point(738, 8)
        Me.SplitContainer26.Name = "SplitContainer26"
        Me.SplitContainer26.Size = New System.Drawing.Size(120, 28)
        Me.SplitContainer26.SplitterDistance = 58
        Me.SplitContainer26.TabIndex = 5
        '
        'SplitContainer27
        '
        Me.SplitContainer27.Location = New System.Drawing.Point(866, 8)
        Me.SplitContainer27.Name = "SplitContainer27"
        Me.SplitContainer27.Size = New System.Drawing.Size(120, 28)
        Me.SplitContainer27.SplitterDistance = 58
        Me.SplitContainer27.TabIndex = 6
        '
        'Button7
        '
        Me.Button7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button7.Name = "Button7"
        Me.Button7.TabIndex = 0
        Me.Button7.Enabled = False
        Me.Button7.Text = ""
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button1.Name = "Button1"
        Me.Button1.TabIndex = 1
        Me.Button1.Enabled = False
        Me.Button1.Text = ""
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button2.Name = "Button2"
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "Empleado"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button3.Name = "Button3"
        Me.Button3.TabIndex = 3
        Me.Button3.Text = "Jefe equipo"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button4.Name = "Button4"
        Me.Button4.TabIndex = 4
        Me.Button4.Text = "Supervisor"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button5.Name = "Button5"
        Me.Button5.TabIndex = 5
        Me.Button5.Text = "Subasunto"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button6.Name = "Button6"
        Me.Button6.TabIndex = 6
        Me.Button6.Text = "Periodo"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button8.Name = "Button8"
        Me.Button8.TabIndex = 0
        Me.Button8.Enabled = False
        Me.Button8.Text = ""
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button9.Name = "Button9"
        Me.Button9.TabIndex = 1
        Me.Button9.Enabled = False
        Me.Button9.Text = ""
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button10.Name = "Button10"
        Me.Button10.TabIndex = 2
        Me.Button10.Enabled = False
        Me.Button10.Text = ""
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(384, 9)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(90, 25)
        Me.Button11.TabIndex = 2
        Me.Button11.Enabled = False
        Me.Button11.Text = ""
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button13
        '
        Me.Button13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button13.Name = "Button13"
        Me.Button13.TabIndex = 3
        Me.Button13.Enabled = False
        Me.Button13.Text = ""
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Me.Button14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button14.Name = "Button14"
        Me.Button14.TabIndex = 7
        Me.Button14.Text = "Comparar empleado"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Button15
        '
        Me.Button15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button15.Name = "Button15"
        Me.Button15.TabIndex = 8
        Me.Button15.Text = "Comparar jefe equipo"
        Me.Button15.UseVisualStyleBackColor = True
        '
        'Button16
        '
        Me.Button16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button16.Name = "Button16"
        Me.Button16.TabIndex = 9
        Me.Button16.Text = "Comparar supervisor"
        Me.Button16.UseVisualStyleBackColor = True
        '
        'Button17
        '
        Me.Button17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button17.Name = "Button17"
        Me.Button17.TabIndex = 10
        Me.Button17.Text = "Comparar subasunto"
        Me.Button17.UseVisualStyleBackColor = True
        '
        'Button18
        '
        Me.Button18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button18.Name = "Button18"
        Me.Button18.TabIndex = 11
        Me.Button18.Text = "Comparar periodo"
        Me.Button18.UseVisualStyleBackColor = True
        '
        'Button19
        '
        Me.Button19.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button19.Name = "Button19"
        Me.Button19.TabIndex = 4
        Me.Button19.Enabled = False
        Me.Button19.Text = ""
        Me.Button19.UseVisualStyleBackColor = True
        '
        'Button20
        '
        Me.Button20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button20.Name = "Button20"
        Me.Button20.TabIndex = 5
        Me.Button20.Enabled = False
        Me.Button20.Text = ""
        Me.Button20.UseVisualStyleBackColor = True
        '
        'Button21
        '
        Me.Button21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button21.Name = "Button21"
        Me.Button21.TabIndex = 6
        Me.Button21.Enabled = False
        Me.Button21.Text = ""
        Me.Button21.UseVisualStyleBackColor = True
        '
        'Button22
        '
        Me.Button22.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button22.Name = "Button22"
        Me.Button22.TabIndex = 7
        Me.Button22.Enabled = False
        Me.Button22.Text = ""
        Me.Button22.UseVisualStyleBackColor = True
        '
        'Button23
        '
        Me.Button23.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button23.Name = "Button23"
        Me.Button23.TabIndex = 8
        Me.Button23.Enabled = False
        Me.Button23.Text = ""
        Me.Button23.UseVisualStyleBackColor = True
        '
        'Button25
        '
        Me.Button25.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button25.Name = "Button25"
        Me.Button25.TabIndex = 9
        Me.Button25.Enabled = False
        Me.Button25.Text = ""
        Me.Button25.UseVisualStyleBackColor = True
        '
        'Button26
        '
        Me.Button26.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button26.Name = "Button26"
        Me.Button26.TabIndex = 12
        Me.Button26.Text = "Certificado"
        Me.Button26.UseVisualStyleBackColor = True
        '
        'Button27
        '
        Me.Button27.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button27.Name = "Button27"
        Me.Button27.TabIndex = 13
        Me.Button27.Text = "Ejecutado"
        Me.Button27.UseVisualStyleBackColor = True
        '
        'Button28
        '
        Me.Button28.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button28.Name = "Button28"
        Me.Button28.TabIndex = 14
        Me.Button28.Text = "Combinado"
        Me.Button28.UseVisualStyleBackColor = True
        '
        'Button29
        '
        Me.Button29.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button29.Name = "Button29"
        Me.Button29.TabIndex = 15
        Me.Button29.Text = "Comparado"
        Me.Button29.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 10
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0F))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0F))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0F))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0F))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0F))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0F))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0F))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0F))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0F))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0F))
        Me.TableLayoutPanel5.Controls.Add(Me.Button61, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Button62, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Button63, 2, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Button64, 3, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Button65, 4, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Button66, 5, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Button67, 6, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Button68, 7, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Button69, 8, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Button70, 9, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox43, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox44, 1, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox45, 2, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox46, 3, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox47, 4, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox21, 5, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox48, 6, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox20, 7, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox41, 8, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox42, 9, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox59, 0, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox60, 1, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox61, 2, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox62, 3, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox63, 4, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox64, 5, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox66, 6, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox67, 7, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox68, 8, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox65, 9, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox1, 0, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox2, 1, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox3, 2, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox4, 3, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox5, 4, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox6, 5, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox7, 6, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox8, 7, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox9, 8, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox10, 9, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox11, 0, 4)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox12, 1, 4)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox13, 2, 4)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox14, 3, 4)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox15, 4, 4)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox16, 5, 4)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox17, 6, 4)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox19, 7, 4)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox24, 8, 4)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox23, 9, 4)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox22, 0, 5)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox18, 1, 5)
        Me.TableLayoutPanel5.RowCount = 6
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(8, 278)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(1284, 186)
        Me.TableLayoutPanel5.TabIndex = 9
        '
        'Button63
        '
        Me.Button63.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button63.Name = "Button63"
        Me.Button63.TabIndex = 0
        Me.Button63.Enabled = False
        Me.Button63.Text = ""
        Me.Button63.UseVisualStyleBackColor = True
        '
        'Button64
        '
        Me.Button64.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button64.Name = "Button64"
        Me.Button64.TabIndex = 1
        Me.Button64.Enabled = False
        Me.Button64.Text = ""
        Me.Button64.UseVisualStyleBackColor = True
        '
        'Button65
        '
        Me.Button65.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button65.Name = "Button65"
        Me.Button65.TabIndex = 2
        Me.Button65.Enabled = False
        Me.Button65.Text = ""
        Me.Button65.UseVisualStyleBackColor = True
        '
        'Button66
        '
        Me.Button66.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button66.Name = "Button66"
        Me.Button66.TabIndex = 3
        Me.Button66.Enabled = False
        Me.Button66.Text = ""
        Me.Button66.UseVisualStyleBackColor = True
        '
        'Button67
        '
        Me.Button67.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button67.Name = "Button67"
        Me.Button67.TabIndex = 4
        Me.Button67.Enabled = False
        Me.Button67.Text = ""
        Me.Button67.UseVisualStyleBackColor = True
        '
        'TextBox43
        '
        Me.TextBox43.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox43.Name = "TextBox43"
        Me.TextBox43.TabIndex = 5
        '
        'TextBox44
        '
        Me.TextBox44.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox44.Name = "TextBox44"
        Me.TextBox44.TabIndex = 6
        '
        'TextBox45
        '
        Me.TextBox45.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox45.Name = "TextBox45"
        Me.TextBox45.TabIndex = 7
        '
        'TextBox46
        '
        Me.TextBox46.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox46.Name = "TextBox46"
        Me.TextBox46.TabIndex = 8
        '
        'TextBox47
        '
        Me.TextBox47.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox47.Name = "TextBox47"
        Me.TextBox47.TabIndex = 9
        '
        'Button61
        '
        Me.Button61.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button61.Name = "Button61"
        Me.Button61.TabIndex = 10
        Me.Button61.Enabled = False
        Me.Button61.Text = ""
        Me.Button61.UseVisualStyleBackColor = True
        '
        'Button62
        '
        Me.Button62.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button62.Name = "Button62"
        Me.Button62.TabIndex = 11
        Me.Button62.Enabled = False
        Me.Button62.Text = ""
        Me.Button62.UseVisualStyleBackColor = True
        '
        'Button68
        '
        Me.Button68.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button68.Name = "Button68"
        Me.Button68.TabIndex = 12
        Me.Button68.Enabled = False
        Me.Button68.Text = ""
        Me.Button68.UseVisualStyleBackColor = True
        '
        'Button69
        '
        Me.Button69.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button69.Name = "Button69"
        Me.Button69.TabIndex = 13
        Me.Button69.Enabled = False
        Me.Button69.Text = ""
        Me.Button69.UseVisualStyleBackColor = True
        '
        'Button70
        '
        Me.Button70.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button70.Name = "Button70"
        Me.Button70.TabIndex = 14
        Me.Button70.Enabled = False
        Me.Button70.Text = ""
        Me.Button70.UseVisualStyleBackColor = True
        '
        'TextBox21
        '
        Me.TextBox21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.TabIndex = 15
        '
        'TextBox48
        '
        Me.TextBox48.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox48.Name = "TextBox48"
        Me.TextBox48.TabIndex = 16
        '
        'TextBox20
        '
        Me.TextBox20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.TabIndex = 17
        '
        'TextBox41
        '
        Me.TextBox41.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox41.Name = "TextBox41"
        Me.TextBox41.TabIndex = 18
        '
        'TextBox42
        '
        Me.TextBox42.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox42.Name = "TextBox42"
        Me.TextBox42.TabIndex = 19
        '
        'TextBox59
        '
        Me.TextBox59.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox59.Name = "TextBox59"
        Me.TextBox59.TabIndex = 20
        '
        'TextBox60
        '
        Me.TextBox60.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox60.Name = "TextBox60"
        Me.TextBox60.TabIndex = 21
        '
        'TextBox61
        '
        Me.TextBox61.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox61.Name = "TextBox61"
        Me.TextBox61.TabIndex = 22
        '
        'TextBox62
        '
        Me.TextBox62.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox62.Name = "TextBox62"
        Me.TextBox62.TabIndex = 23
        '
        'TextBox63
        '
        Me.TextBox63.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox63.Name = "TextBox63"
        Me.TextBox63.TabIndex = 24
        '
        'TextBox64
        '
        Me.TextBox64.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox64.Name = "TextBox64"
        Me.TextBox64.TabIndex = 25
        '
        'TextBox66
        '
        Me.TextBox66.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox66.Name = "TextBox66"
        Me.TextBox66.TabIndex = 26
        '
        'TextBox67
        '
        Me.TextBox67.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox67.Name = "TextBox67"
        Me.TextBox67.TabIndex = 27
        '
        'TextBox68
        '
        Me.TextBox68.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox68.Name = "TextBox68"
        Me.TextBox68.TabIndex = 28
        '
        'TextBox65
        '
        Me.TextBox65.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox65.Name = "TextBox65"
        Me.TextBox65.TabIndex = 29
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 8
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5F))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5F))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5F))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5F))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5F))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5F))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5F))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.5F))
        Me.TableLayoutPanel2.Controls.Add(Me.Button8, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Button9, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Button10, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Button13, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Button19, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Button20, 5, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Button21, 6, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Button22, 7, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Button23, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Button25, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Button31, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Button32, 3, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Button40, 4, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Button39, 5, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Button38, 6, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Button45, 7, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Button43, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Button42, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Button41, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Button36, 3, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Button35, 4, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Button34, 5, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Button33, 6, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Button37, 7, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Button24, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Button12, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Button46, 2, 3)
        Me.TableLayoutPanel2.RowCount = 4
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(8, 146)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(1284, 126)
        Me.TableLayoutPanel2.TabIndex = 8
        '
        'Button31
        '
        Me.Button31.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button31.Name = "Button31"
        Me.Button31.TabIndex = 10
        Me.Button31.Enabled = False
        Me.Button31.Text = ""
        Me.Button31.UseVisualStyleBackColor = True
        '
        'Button32
        '
        Me.Button32.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button32.Name = "Button32"
        Me.Button32.TabIndex = 11
        Me.Button32.Enabled = False
        Me.Button32.Text = ""
        Me.Button32.UseVisualStyleBackColor = True
        '
        'Button40
        '
        Me.Button40.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button40.Name = "Button40"
        Me.Button40.TabIndex = 12
        Me.Button40.Enabled = False
        Me.Button40.Text = ""
        Me.Button40.UseVisualStyleBackColor = True
        '
        'Button39
        '
        Me.Button39.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button39.Name = "Button39"
        Me.Button39.TabIndex = 13
        Me.Button39.Enabled = False
        Me.Button39.Text = ""
        Me.Button39.UseVisualStyleBackColor = True
        '
        'Button38
        '
        Me.Button38.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button38.Name = "Button38"
        Me.Button38.TabIndex = 14
        Me.Button38.Enabled = False
        Me.Button38.Text = ""
        Me.Button38.UseVisualStyleBackColor = True
        '
        'Button45
        '
        Me.Button45.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button45.Name = "Button45"
        Me.Button45.TabIndex = 15
        Me.Button45.Enabled = False
        Me.Button45.Text = ""
        Me.Button45.UseVisualStyleBackColor = True
        '
        'Button43
        '
        Me.Button43.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button43.Name = "Button43"
        Me.Button43.TabIndex = 16
        Me.Button43.Enabled = False
        Me.Button43.Text = ""
        Me.Button43.UseVisualStyleBackColor = True
        '
        'Button42
        '
        Me.Button42.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button42.Name = "Button42"
        Me.Button42.TabIndex = 17
        Me.Button42.Enabled = False
        Me.Button42.Text = ""
        Me.Button42.UseVisualStyleBackColor = True
        '
        'Button41
        '
        Me.Button41.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button41.Name = "Button41"
        Me.Button41.TabIndex = 18
        Me.Button41.Enabled = False
        Me.Button41.Text = ""
        Me.Button41.UseVisualStyleBackColor = True
        '
        'Button36
        '
        Me.Button36.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button36.Name = "Button36"
        Me.Button36.TabIndex = 19
        Me.Button36.Enabled = False
        Me.Button36.Text = ""
        Me.Button36.UseVisualStyleBackColor = True
        '
        'Button35
        '
        Me.Button35.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button35.Name = "Button35"
        Me.Button35.TabIndex = 20
        Me.Button35.Enabled = False
        Me.Button35.Text = ""
        Me.Button35.UseVisualStyleBackColor = True
        '
        'Button34
        '
        Me.Button34.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button34.Name = "Button34"
        Me.Button34.TabIndex = 21
        Me.Button34.Enabled = False
        Me.Button34.Text = ""
        Me.Button34.UseVisualStyleBackColor = True
        '
        'Button33
        '
        Me.Button33.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button33.Name = "Button33"
        Me.Button33.TabIndex = 22
        Me.Button33.Enabled = False
        Me.Button33.Text = ""
        Me.Button33.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.TabIndex = 30
        '
        'TextBox2
        '
        Me.TextBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.TabIndex = 31
        '
        'TextBox3
        '
        Me.TextBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.TabIndex = 32
        '
        'TextBox4
        '
        Me.TextBox4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.TabIndex = 33
        '
        'TextBox5
        '
        Me.TextBox5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.TabIndex = 34
        '
        'TextBox6
        '
        Me.TextBox6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.TabIndex = 35
        '
        'TextBox7
        '
        Me.TextBox7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.TabIndex = 36
        '
        'TextBox8
        '
        Me.TextBox8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.TabIndex = 37
        '
        'TextBox9
        '
        Me.TextBox9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.TabIndex = 38
        '
        'TextBox10
        '
        Me.TextBox10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.TabIndex = 39
        '
        'TextBox11
        '
        Me.TextBox11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.TabIndex = 40
        '
        'TextBox12
        '
        Me.TextBox12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.TabIndex = 41
        '
        'TextBox13
        '
        Me.TextBox13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.TabIndex = 42
        '
        'TextBox14
        '
        Me.TextBox14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.TabIndex = 43
        '
        'TextBox15
        '
        Me.TextBox15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.TabIndex = 44
        '
        'TextBox16
        '
        Me.TextBox16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.TabIndex = 45
        '
        'TextBox17
        '
        Me.TextBox17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.TabIndex = 46
        '
        'TextBox19
        '
        Me.TextBox19.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.TabIndex = 47
        '
        'Button30
        '
        Me.Button30.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button30.Name = "Button30"
        Me.Button30.TabIndex = 16
        Me.Button30.Text = "Otro"
        Me.Button30.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Controls.Add(Me.DateTimePicker2)
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Location = New System.Drawing.Point(196, 8)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(180, 28)
        Me.Panel4.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 17)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Hasta"
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker2.Location = New System.Drawing.Point(60, 3)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(110, 20)
        Me.DateTimePicker2.TabIndex = 1
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.DateTimePicker1)
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Location = New System.Drawing.Point(8, 8)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(180, 28)
        Me.Panel3.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Desde"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker1.Location = New System.Drawing.Point(60, 3)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(110, 20)
        Me.DateTimePicker1.TabIndex = 1
        '
        'TextBox24
        '
        Me.TextBox24.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox24.Name = "TextBox24"
        Me.TextBox24.TabIndex = 48
        '
        'TextBox23
        '
        Me.TextBox23.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.TabIndex = 49
        '
        'TextBox22
        '
        Me.TextBox22.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.TabIndex = 50
        '
        'Button37
        '
        Me.Button37.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button37.Name = "Button37"
        Me.Button37.TabIndex = 23
        Me.Button37.Enabled = False
        Me.Button37.Text = ""
        Me.Button37.UseVisualStyleBackColor = True
        '
        'Button24
        '
        Me.Button24.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button24.Name = "Button24"
        Me.Button24.TabIndex = 24
        Me.Button24.Enabled = False
        Me.Button24.Text = ""
        Me.Button24.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button12.Name = "Button12"
        Me.Button12.TabIndex = 25
        Me.Button12.Enabled = False
        Me.Button12.Text = ""
        Me.Button12.UseVisualStyleBackColor = True
        '
        'TextBox18
        '
        Me.TextBox18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.TabIndex = 51
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TableLayoutPanel6)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TableLayoutPanel3)
        Me.SplitContainer1.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(8, 470)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Size = New System.Drawing.Size(1284, 342)
        Me.SplitContainer1.SplitterDistance = 640
        Me.SplitContainer1.TabIndex = 10
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0F))
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.DataGridView1, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(94, 17)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Rendimientos"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0F))
        Me.TableLayoutPanel3.Controls.Add(Me.Label4, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.DataGridView2, 0, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(87, 17)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Comparación"
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 1
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0F))
        Me.TableLayoutPanel6.Controls.Add(Me.Label5, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.DataGridView3, 0, 1)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.RowCount = 2
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(108, 17)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Detalle por OT"
        '
        'Button46
        '
        Me.Button46.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button46.Name = "Button46"
        Me.Button46.TabIndex = 26
        Me.Button46.Enabled = False
        Me.Button46.Text = ""
        Me.Button46.UseVisualStyleBackColor = True
        '
        'Button44
        '
        Me.Button44.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button44.Name = "Button44"
        Me.Button44.TabIndex = 17
        Me.Button44.Text = "Exportar"
        Me.Button44.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.TabIndex = 1
        '
        'DataGridView2
        '
        Me.DataGridView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.TabIndex = 1
        '
        'DataGridView3
        '
        Me.DataGridView3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView3.AllowUserToAddRows = False
        Me.DataGridView3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView3.Name = "DataGridView3"
        Me.DataGridView3.TabIndex = 1
        '
        'Rendimientos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1300, 820)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Button11)
        Me.Controls.Add(Me.SplitContainer24)
        Me.Controls.Add(Me.SplitContainer25)
        Me.Controls.Add(Me.SplitContainer26)
        Me.Controls.Add(Me.SplitContainer27)
        Me.Controls.Add(Me.TableLayoutPanel4)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.TableLayoutPanel5)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "Rendimientos"
        Me.Text = "Rendimientos"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.SplitContainer27.Panel1.ResumeLayout(False)
        Me.SplitContainer27.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer27, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer27.ResumeLayout(False)
        Me.SplitContainer26.Panel1.ResumeLayout(False)
        Me.SplitContainer26.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer26, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer26.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.SplitContainer25.Panel1.ResumeLayout(False)
        Me.SplitContainer25.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer25, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer25.ResumeLayout(False)
        Me.SplitContainer24.Panel1.ResumeLayout(False)
        Me.SplitContainer24.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer24, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer24.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents SplitContainer24 As SplitContainer
    Friend WithEvents SplitContainer25 As SplitContainer
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents SplitContainer26 As SplitContainer
    Friend WithEvents SplitContainer27 As SplitContainer
    Friend WithEvents Button7 As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents Button5 As Button
    Friend WithEvents Button6 As Button
    Friend WithEvents Button8 As Button
    Friend WithEvents Button9 As Button
    Friend WithEvents Button10 As Button
    Friend WithEvents Button11 As Button
    Friend WithEvents Button13 As Button
    Friend WithEvents Button14 As Button
    Friend WithEvents Button15 As Button
    Friend WithEvents Button16 As Button
    Friend WithEvents Button17 As Button
    Friend WithEvents Button18 As Button
    Friend WithEvents Button19 As Button
    Friend WithEvents Button20 As Button
    Friend WithEvents Button21 As Button
    Friend WithEvents Button22 As Button
    Friend WithEvents Button23 As Button
    Friend WithEvents Button25 As Button
    Friend WithEvents Button26 As Button
    Friend WithEvents Button27 As Button
    Friend WithEvents Button28 As Button
    Friend WithEvents Button29 As Button
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents Button63 As Button
    Friend WithEvents Button64 As Button
    Friend WithEvents Button65 As Button
    Friend WithEvents Button66 As Button
    Friend WithEvents Button67 As Button
    Friend WithEvents TextBox43 As TextBox
    Friend WithEvents TextBox44 As TextBox
    Friend WithEvents TextBox45 As TextBox
    Friend WithEvents TextBox46 As TextBox
    Friend WithEvents TextBox47 As TextBox
    Friend WithEvents Button61 As Button
    Friend WithEvents Button62 As Button
    Friend WithEvents Button68 As Button
    Friend WithEvents Button69 As Button
    Friend WithEvents Button70 As Button
    Friend WithEvents TextBox21 As TextBox
    Friend WithEvents TextBox48 As TextBox
    Friend WithEvents TextBox20 As TextBox
    Friend WithEvents TextBox41 As TextBox
    Friend WithEvents TextBox42 As TextBox
    Friend WithEvents TextBox59 As TextBox
    Friend WithEvents TextBox60 As TextBox
    Friend WithEvents TextBox61 As TextBox
    Friend WithEvents TextBox62 As TextBox
    Friend WithEvents TextBox63 As TextBox
    Friend WithEvents TextBox64 As TextBox
    Friend WithEvents TextBox66 As TextBox
    Friend WithEvents TextBox67 As TextBox
    Friend WithEvents TextBox68 As TextBox
    Friend WithEvents TextBox65 As TextBox
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents Button31 As Button
    Friend WithEvents Button32 As Button
    Friend WithEvents Button40 As Button
    Friend WithEvents Button39 As Button
    Friend WithEvents Button38 As Button
    Friend WithEvents Button45 As Button
    Friend WithEvents Button43 As Button
    Friend WithEvents Button42 As Button
End Class
