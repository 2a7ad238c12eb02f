Partial Class Subcontratas_Mantenimiento
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer26 = New System.Windows.Forms.SplitContainer()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TextBox21 = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TextBox22 = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TextBox23 = New System.Windows.Forms.TextBox()
        Me.SplitContainer16 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer17 = New System.Windows.Forms.SplitContainer()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TextBox17 = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.SplitContainer27 = New System.Windows.Forms.SplitContainer()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.ComboBox14 = New System.Windows.Forms.ComboBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.ComboBox19 = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ComboBox23 = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.ComboBox16 = New System.Windows.Forms.ComboBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.NumericUpDown4 = New System.Windows.Forms.NumericUpDown()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.DateTimePicker5 = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.DateTimePicker4 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.TextBox14 = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.TextBox15 = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.TextBox26 = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.TextBox25 = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.NumericUpDown3 = New System.Windows.Forms.NumericUpDown()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SplitContainer28 = New System.Windows.Forms.SplitContainer()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.ComboBox17 = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.ComboBox15 = New System.Windows.Forms.ComboBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.TextBox38 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.TextBox35 = New System.Windows.Forms.TextBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.TextBox36 = New System.Windows.Forms.TextBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.TextBox39 = New System.Windows.Forms.TextBox()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.TextBox37 = New System.Windows.Forms.TextBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.RadioButton7 = New System.Windows.Forms.RadioButton()
        Me.RadioButton8 = New System.Windows.Forms.RadioButton()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.TextBox40 = New System.Windows.Forms.TextBox()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.ComboBox22 = New System.Windows.Forms.ComboBox()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.ComboBox20 = New System.Windows.Forms.ComboBox()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SplitContainer6 = New System.Windows.Forms.SplitContainer()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.SplitContainer7 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.SplitContainer8 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer9 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer10 = New System.Windows.Forms.SplitContainer()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.SplitContainer12 = New System.Windows.Forms.SplitContainer()
        Me.Button23 = New System.Windows.Forms.Button()
        Me.SplitContainer13 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer14 = New System.Windows.Forms.SplitContainer()
        Me.Button25 = New System.Windows.Forms.Button()
        Me.SplitContainer15 = New System.Windows.Forms.SplitContainer()
        Me.Button26 = New System.Windows.Forms.Button()
        Me.Button27 = New System.Windows.Forms.Button()
        Me.SplitContainer20 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer19 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer21 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer22 = New System.Windows.Forms.SplitContainer()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.SplitContainer23 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer24 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer25 = New System.Windows.Forms.SplitContainer()
        Me.Button30 = New System.Windows.Forms.Button()
        Me.Button31 = New System.Windows.Forms.Button()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.SplitContainer11 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer5 = New System.Windows.Forms.SplitContainer()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.DateTimePicker6 = New System.Windows.Forms.DateTimePicker()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.DateTimePicker7 = New System.Windows.Forms.DateTimePicker()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.Button29 = New System.Windows.Forms.Button()
        Me.Button28 = New System.Windows.Forms.Button()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Button32 = New System.Windows.Forms.Button()
        Me.Button33 = New System.Windows.Forms.Button()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TextBox16 = New System.Windows.Forms.TextBox()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.TextBox19 = New System.Windows.Forms.TextBox()
        Me.TextBox20 = New System.Windows.Forms.TextBox()
        Me.TextBox44 = New System.Windows.Forms.TextBox()
        Me.TextBox43 = New System.Windows.Forms.TextBox()
        Me.TextBox42 = New System.Windows.Forms.TextBox()
        Me.TextBox41 = New System.Windows.Forms.TextBox()
        Me.TextBox34 = New System.Windows.Forms.TextBox()
        Me.TextBox33 = New System.Windows.Forms.TextBox()
        Me.TextBox32 = New System.Windows.Forms.TextBox()
        Me.TextBox31 = New System.Windows.Forms.TextBox()
        Me.TextBox30 = New System.Windows.Forms.TextBox()
        Me.TextBox29 = New System.Windows.Forms.TextBox()
        Me.TextBox28 = New System.Windows.Forms.TextBox()
        Me.TextBox27 = New System.Windows.Forms.TextBox()
        Me.TextBox52 = New System.Windows.Forms.TextBox()
        Me.TextBox46 = New System.Windows.Forms.TextBox()
        Me.TextBox50 = New System.Windows.Forms.TextBox()
        Me.TextBox48 = New System.Windows.Forms.TextBox()
        Me.TextBox47 = New System.Windows.Forms.TextBox()
        Me.TextBox49 = New System.Windows.Forms.TextBox()
        Me.TextBox45 = New System.Windows.Forms.TextBox()
        Me.TextBox51 = New System.Windows.Forms.TextBox()
        Me.TextBox53 = New System.Windows.Forms.TextBox()
        Me.TextBox54 = New System.Windows.Forms.TextBox()
        Me.BackgroundWorker_SubcontratasMantenimiento = New System.ComponentModel.BackgroundWorker()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SplitContainer26, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer26.Panel1.SuspendLayout()
        Me.SplitContainer26.Panel2.SuspendLayout()
        Me.SplitContainer26.SuspendLayout()
        CType(Me.SplitContainer16, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer16.Panel1.SuspendLayout()
        Me.SplitContainer16.Panel2.SuspendLayout()
        Me.SplitContainer16.SuspendLayout()
        CType(Me.SplitContainer17, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer17.Panel1.SuspendLayout()
        Me.SplitContainer17.Panel2.SuspendLayout()
        Me.SplitContainer17.SuspendLayout()
        CType(Me.SplitContainer27, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer27.Panel1.SuspendLayout()
        Me.SplitContainer27.Panel2.SuspendLayout()
        Me.SplitContainer27.SuspendLayout()
        Me.Panel9.SuspendLayout()
        CType(Me.NumericUpDown4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer28, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer28.Panel1.SuspendLayout()
        Me.SplitContainer28.Panel2.SuspendLayout()
        Me.SplitContainer28.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.SplitContainer6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer6.Panel1.SuspendLayout()
        Me.SplitContainer6.Panel2.SuspendLayout()
        Me.SplitContainer6.SuspendLayout()
        CType(Me.SplitContainer7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer7.Panel1.SuspendLayout()
        Me.SplitContainer7.Panel2.SuspendLayout()
        Me.SplitContainer7.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        CType(Me.SplitContainer8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer8.Panel1.SuspendLayout()
        Me.SplitContainer8.Panel2.SuspendLayout()
        Me.SplitContainer8.SuspendLayout()
        CType(Me.SplitContainer9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer9.Panel1.SuspendLayout()
        Me.SplitContainer9.Panel2.SuspendLayout()
        Me.SplitContainer9.SuspendLayout()
        CType(Me.SplitContainer10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer10.Panel1.SuspendLayout()
        Me.SplitContainer10.Panel2.SuspendLayout()
        Me.SplitContainer10.SuspendLayout()
        CType(Me.SplitContainer12, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer12.Panel1.SuspendLayout()
        Me.SplitContainer12.Panel2.SuspendLayout()
        Me.SplitContainer12.SuspendLayout()
        CType(Me.SplitContainer13, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer13.Panel1.SuspendLayout()
        Me.SplitContainer13.Panel2.SuspendLayout()
        Me.SplitContainer13.SuspendLayout()
        CType(Me.SplitContainer14, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer14.Panel1.SuspendLayout()
        Me.SplitContainer14.Panel2.SuspendLayout()
        Me.SplitContainer14.SuspendLayout()
        CType(Me.SplitContainer15, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer15.Panel1.SuspendLayout()
        Me.SplitContainer15.Panel2.SuspendLayout()
        Me.SplitContainer15.SuspendLayout()
        CType(Me.SplitContainer20, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer20.Panel1.SuspendLayout()
        Me.SplitContainer20.Panel2.SuspendLayout()
        Me.SplitContainer20.SuspendLayout()
        CType(Me.SplitContainer19, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer19.Panel1.SuspendLayout()
        Me.SplitContainer19.Panel2.SuspendLayout()
        Me.SplitContainer19.SuspendLayout()
        CType(Me.SplitContainer21, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer21.Panel1.SuspendLayout()
        Me.SplitContainer21.Panel2.SuspendLayout()
        Me.SplitContainer21.SuspendLayout()
        CType(Me.SplitContainer22, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer22.Panel1.SuspendLayout()
        Me.SplitContainer22.Panel2.SuspendLayout()
        Me.SplitContainer22.SuspendLayout()
        CType(Me.SplitContainer23, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer23.Panel1.SuspendLayout()
        Me.SplitContainer23.Panel2.SuspendLayout()
        Me.SplitContainer23.SuspendLayout()
        CType(Me.SplitContainer24, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer24.Panel1.SuspendLayout()
        Me.SplitContainer24.Panel2.SuspendLayout()
        Me.SplitContainer24.SuspendLayout()
        CType(Me.SplitContainer25, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer25.Panel1.SuspendLayout()
        Me.SplitContainer25.Panel2.SuspendLayout()
        Me.SplitContainer25.SuspendLayout()
        CType(Me.SplitContainer11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer11.Panel1.SuspendLayout()
        Me.SplitContainer11.Panel2.SuspendLayout()
        Me.SplitContainer11.SuspendLayout()
        CType(Me.SplitContainer5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer5.Panel1.SuspendLayout()
        Me.SplitContainer5.Panel2.SuspendLayout()
        Me.SplitContainer5.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer26)
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Size = New System.Drawing.Size(1355, 823)
        Me.SplitContainer1.SplitterDistance = 420
        Me.SplitContainer1.TabIndex = 0
        '
        'SplitContainer26
        '
        Me.SplitContainer26.Panel1.Controls.Add(Me.Label60)
        Me.SplitContainer26.Panel1.Controls.Add(Me.ComboBox4)
        Me.SplitContainer26.Panel1.Controls.Add(Me.Label62)
        Me.SplitContainer26.Panel1.Controls.Add(Me.TextBox12)
        Me.SplitContainer26.Panel1.Controls.Add(Me.Label15)
        Me.SplitContainer26.Panel1.Controls.Add(Me.TextBox21)
        Me.SplitContainer26.Panel1.Controls.Add(Me.Label16)
        Me.SplitContainer26.Panel1.Controls.Add(Me.TextBox22)
        Me.SplitContainer26.Panel1.Controls.Add(Me.Label17)
        Me.SplitContainer26.Panel1.Controls.Add(Me.TextBox23)
        Me.SplitContainer26.Panel1.Controls.Add(Me.SplitContainer16)
        Me.SplitContainer26.Panel1.Controls.Add(Me.Label27)
        Me.SplitContainer26.Panel1.Controls.Add(Me.TextBox6)
        Me.SplitContainer26.Panel2.Controls.Add(Me.SplitContainer27)
        Me.SplitContainer26.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer26.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer26.Name = "SplitContainer26"
        Me.SplitContainer26.Size = New System.Drawing.Size(1355, 420)
        Me.SplitContainer26.SplitterDistance = 260
        Me.SplitContainer26.TabIndex = 0
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(6, 9)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(22, 13)
        Me.Label60.TabIndex = 0
        Me.Label60.Text = "OT"
        '
        'ComboBox4
        '
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Location = New System.Drawing.Point(100, 6)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(150, 21)
        Me.ComboBox4.TabIndex = 1
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(6, 35)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(63, 13)
        Me.Label62.TabIndex = 2
        Me.Label62.Text = "Descripción"
        '
        'TextBox12
        '
        Me.TextBox12.Location = New System.Drawing.Point(100, 32)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(150, 20)
        Me.TextBox12.TabIndex = 3
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(6, 61)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(37, 13)
        Me.Label15.TabIndex = 4
        Me.Label15.Text = "Fecha"
        '
        'TextBox21
        '
        Me.TextBox21.Location = New System.Drawing.Point(100, 58)
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Size = New System.Drawing.Size(100, 20)
        Me.TextBox21.TabIndex = 5
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(6, 87)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(51, 13)
        Me.Label16.TabIndex = 6
        Me.Label16.Text = "Fecha fin"
        '
        'TextBox22
        '
        Me.TextBox22.Location = New System.Drawing.Point(100, 84)
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.Size = New System.Drawing.Size(100, 20)
        Me.TextBox22.TabIndex = 7
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(6, 113)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(55, 13)
        Me.Label17.TabIndex = 8
        Me.Label17.Text = "Último día"
        '
        'TextBox23
        '
        Me.TextBox23.Location = New System.Drawing.Point(100, 110)
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.Size = New System.Drawing.Size(100, 20)
        Me.TextBox23.TabIndex = 9
        '
        'SplitContainer16
        '
        Me.SplitContainer16.Panel1.Controls.Add(Me.SplitContainer17)
        Me.SplitContainer16.Panel2Collapsed = True
        Me.SplitContainer16.Location = New System.Drawing.Point(6, 136)
        Me.SplitContainer16.Name = "SplitContainer16"
        Me.SplitContainer16.Size = New System.Drawing.Size(244, 22)
        Me.SplitContainer16.TabIndex = 10
        '
        'SplitContainer17
        '
        Me.SplitContainer17.Panel1.Controls.Add(Me.Label20)
        Me.SplitContainer17.Panel2.Controls.Add(Me.TextBox17)
        Me.SplitContainer17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer17.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer17.Name = "SplitContainer17"
        Me.SplitContainer17.Size = New System.Drawing.Size(244, 22)
        Me.SplitContainer17.SplitterDistance = 94
        Me.SplitContainer17.TabIndex = 0
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(0, 4)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(26, 13)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "Tag"
        '
        'TextBox17
        '
        Me.TextBox17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox17.Location = New System.Drawing.Point(0, 0)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Size = New System.Drawing.Size(146, 20)
        Me.TextBox17.TabIndex = 0
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(6, 166)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(78, 13)
        Me.Label27.TabIndex = 11
        Me.Label27.Text = "Observaciones"
        '
        'TextBox6
        '
        Me.TextBox6.Multiline = True
        Me.TextBox6.Location = New System.Drawing.Point(6, 184)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(244, 90)
        Me.TextBox6.TabIndex = 12
        '
        'SplitContainer27
        '
        Me.SplitContainer27.Panel1.Controls.Add(Me.Panel9)
        Me.SplitContainer27.Panel2.Controls.Add(Me.SplitContainer28)
        Me.SplitContainer27.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer27.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer27.Name = "SplitContainer27"
        Me.SplitContainer27.Size = New System.Drawing.Size(1091, 420)
        Me.SplitContainer27.SplitterDistance = 570
        Me.SplitContainer27.TabIndex = 0
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.Label1)
        Me.Panel9.Controls.Add(Me.DateTimePicker2)
        Me.Panel9.Controls.Add(Me.Label3)
        Me.Panel9.Controls.Add(Me.ComboBox3)
        Me.Panel9.Controls.Add(Me.Label71)
        Me.Panel9.Controls.Add(Me.ComboBox14)
        Me.Panel9.Controls.Add(Me.Label68)
        Me.Panel9.Controls.Add(Me.ComboBox19)
        Me.Panel9.Controls.Add(Me.Label8)
        Me.Panel9.Controls.Add(Me.ComboBox23)
        Me.Panel9.Controls.Add(Me.Label21)
        Me.Panel9.Controls.Add(Me.ComboBox5)
        Me.Panel9.Controls.Add(Me.Label67)
        Me.Panel9.Controls.Add(Me.ComboBox16)
        Me.Panel9.Controls.Add(Me.Label40)
        Me.Panel9.Controls.Add(Me.ComboBox2)
        Me.Panel9.Controls.Add(Me.Button2)
        Me.Panel9.Controls.Add(Me.Label12)
        Me.Panel9.Controls.Add(Me.TextBox4)
        Me.Panel9.Controls.Add(Me.Label35)
        Me.Panel9.Controls.Add(Me.NumericUpDown4)
        Me.Panel9.Controls.Add(Me.Label33)
        Me.Panel9.Controls.Add(Me.DateTimePicker5)
        Me.Panel9.Controls.Add(Me.Label6)
        Me.Panel9.Controls.Add(Me.DateTimePicker4)
        Me.Panel9.Controls.Add(Me.CheckBox1)
        Me.Panel9.Controls.Add(Me.Button15)
        Me.Panel9.Controls.Add(Me.Label29)
        Me.Panel9.Controls.Add(Me.TextBox13)
        Me.Panel9.Controls.Add(Me.Label30)
        Me.Panel9.Controls.Add(Me.TextBox8)
        Me.Panel9.Controls.Add(Me.Label44)
        Me.Panel9.Controls.Add(Me.TextBox14)
        Me.Panel9.Controls.Add(Me.Label37)
        Me.Panel9.Controls.Add(Me.TextBox15)
        Me.Panel9.Controls.Add(Me.Label47)
        Me.Panel9.Controls.Add(Me.TextBox26)
        Me.Panel9.Controls.Add(Me.Label42)
        Me.Panel9.Controls.Add(Me.TextBox25)
        Me.Panel9.Controls.Add(Me.Label34)
        Me.Panel9.Controls.Add(Me.NumericUpDown3)
        Me.Panel9.Controls.Add(Me.Label18)
        Me.Panel9.Controls.Add(Me.RadioButton1)
        Me.Panel9.Controls.Add(Me.RadioButton2)
        Me.Panel9.Controls.Add(Me.Label9)
        Me.Panel9.Controls.Add(Me.TextBox11)
        Me.Panel9.Controls.Add(Me.Label13)
        Me.Panel9.Controls.Add(Me.TextBox1)
        Me.Panel9.Controls.Add(Me.Label19)
        Me.Panel9.Controls.Add(Me.TextBox2)
        Me.Panel9.Controls.Add(Me.Label11)
        Me.Panel9.Controls.Add(Me.TextBox3)
        Me.Panel9.Controls.Add(Me.Button1)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel9.AutoScroll = True
        Me.Panel9.Location = New System.Drawing.Point(0, 0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(570, 420)
        Me.Panel9.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Fecha albarán"
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker2.Location = New System.Drawing.Point(96, 6)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(110, 21)
        Me.DateTimePicker2.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 35)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Albarán"
        '
        'ComboBox3
        '
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Location = New System.Drawing.Point(96, 32)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(240, 21)
        Me.ComboBox3.TabIndex = 3
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(6, 61)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(80, 13)
        Me.Label71.TabIndex = 4
        Me.Label71.Text = "Posición"
        '
        'ComboBox14
        '
        Me.ComboBox14.FormattingEnabled = True
        Me.ComboBox14.Location = New System.Drawing.Point(96, 58)
        Me.ComboBox14.Name = "ComboBox14"
        Me.ComboBox14.Size = New System.Drawing.Size(240, 21)
        Me.ComboBox14.TabIndex = 5
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(6, 87)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(80, 13)
        Me.Label68.TabIndex = 6
        Me.Label68.Text = "Subcontratista"
        '
        'ComboBox19
        '
        Me.ComboBox19.FormattingEnabled = True
        Me.ComboBox19.Location = New System.Drawing.Point(96, 84)
        Me.ComboBox19.Name = "ComboBox19"
        Me.ComboBox19.Size = New System.Drawing.Size(240, 21)
        Me.ComboBox19.TabIndex = 7
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 113)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 13)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "Pedido"
        '
        'ComboBox23
        '
        Me.ComboBox23.FormattingEnabled = True
        Me.ComboBox23.Location = New System.Drawing.Point(96, 110)
        Me.ComboBox23.Name = "ComboBox23"
        Me.ComboBox23.Size = New System.Drawing.Size(240, 21)
        Me.ComboBox23.TabIndex = 9
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(6, 139)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(80, 13)
        Me.Label21.TabIndex = 10
        Me.Label21.Text = "Factura"
        '
        'ComboBox5
        '
        Me.ComboBox5.FormattingEnabled = True
        Me.ComboBox5.Location = New System.Drawing.Point(96, 136)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(240, 21)
        Me.ComboBox5.TabIndex = 11
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(6, 165)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(80, 13)
        Me.Label67.TabIndex = 12
        Me.Label67.Text = "Alias artículo"
        '
        'ComboBox16
        '
        Me.ComboBox16.FormattingEnabled = True
        Me.ComboBox16.Location = New System.Drawing.Point(96, 162)
        Me.ComboBox16.Name = "ComboBox16"
        Me.ComboBox16.Size = New System.Drawing.Size(240, 21)
        Me.ComboBox16.TabIndex = 13
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(6, 191)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(65, 13)
        Me.Label40.TabIndex = 14
        Me.Label40.Text = "Identificador"
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(96, 188)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(160, 21)
        Me.ComboBox2.TabIndex = 15
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(262, 187)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(74, 23)
        Me.Button2.TabIndex = 16
        Me.Button2.Text = "Vincular"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 217)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(49, 13)
        Me.Label12.TabIndex = 17
        Me.Label12.Text = "Cantidad"
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(96, 214)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(80, 20)
        Me.TextBox4.TabIndex = 18
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(186, 217)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(35, 13)
        Me.Label35.TabIndex = 19
        Me.Label35.Text = "Horas"
        '
        'NumericUpDown4
        '
        Me.NumericUpDown4.DecimalPlaces = 2
        Me.NumericUpDown4.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.NumericUpDown4.Location = New System.Drawing.Point(230, 214)
        Me.NumericUpDown4.Name = "NumericUpDown4"
        Me.NumericUpDown4.Size = New System.Drawing.Size(70, 20)
        Me.NumericUpDown4.TabIndex = 20
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(6, 243)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(32, 13)
        Me.Label33.TabIndex = 21
        Me.Label33.Text = "Inicio"
        '
        'DateTimePicker5
        '
        Me.DateTimePicker5.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker5.Location = New System.Drawing.Point(96, 240)
        Me.DateTimePicker5.Name = "DateTimePicker5"
        Me.DateTimePicker5.Size = New System.Drawing.Size(150, 20)
        Me.DateTimePicker5.TabIndex = 22
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Visible = False
        Me.Label6.Location = New System.Drawing.Point(6, 269)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(21, 13)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "Fin"
        '
        'DateTimePicker4
        '
        Me.DateTimePicker4.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker4.Location = New System.Drawing.Point(96, 266)
        Me.DateTimePicker4.Name = "DateTimePicker4"
        Me.DateTimePicker4.Size = New System.Drawing.Size(150, 20)
        Me.DateTimePicker4.TabIndex = 24
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(6, 268)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(80, 17)
        Me.CheckBox1.TabIndex = 25
        Me.CheckBox1.Text = "Desmontado"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(96, 291)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(150, 23)
        Me.Button15.TabIndex = 26
        Me.Button15.Text = "Cerrar andamio"
        Me.Button15.UseVisualStyleBackColor = True
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(6, 321)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(25, 13)
        Me.Label29.TabIndex = 27
        Me.Label29.Text = "Alto"
        '
        'TextBox13
        '
        Me.TextBox13.Location = New System.Drawing.Point(96, 318)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(55, 20)
        Me.TextBox13.TabIndex = 28
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(160, 321)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(34, 13)
        Me.Label30.TabIndex = 29
        Me.Label30.Text = "Largo"
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(200, 318)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(55, 20)
        Me.TextBox8.TabIndex = 30
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(262, 321)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(38, 13)
        Me.Label44.TabIndex = 31
        Me.Label44.Text = "Ancho"
        '
        'TextBox14
        '
        Me.TextBox14.Location = New System.Drawing.Point(305, 318)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(45, 20)
        Me.TextBox14.TabIndex = 32
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(6, 347)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(29, 13)
        Me.Label37.TabIndex = 33
        Me.Label37.Text = "Cota"
        '
        'TextBox15
        '
        Me.TextBox15.Location = New System.Drawing.Point(96, 344)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Size = New System.Drawing.Size(55, 20)
        Me.TextBox15.TabIndex = 34
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(160, 347)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(30, 13)
        Me.Label47.TabIndex = 35
        Me.Label47.Text = "Días"
        '
        'TextBox26
        '
        Me.TextBox26.Location = New System.Drawing.Point(200, 344)
        Me.TextBox26.Name = "TextBox26"
        Me.TextBox26.Size = New System.Drawing.Size(55, 20)
        Me.TextBox26.TabIndex = 36
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(262, 347)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(21, 13)
        Me.Label42.TabIndex = 37
        Me.Label42.Text = "m2"
        '
        'TextBox25
        '
        Me.TextBox25.Location = New System.Drawing.Point(305, 344)
        Me.TextBox25.Name = "TextBox25"
        Me.TextBox25.Size = New System.Drawing.Size(45, 20)
        Me.TextBox25.TabIndex = 38
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(6, 373)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(52, 13)
        Me.Label34.TabIndex = 39
        Me.Label34.Text = "Unidades"
        '
        'NumericUpDown3
        '
        Me.NumericUpDown3.Location = New System.Drawing.Point(96, 370)
        Me.NumericUpDown3.Name = "NumericUpDown3"
        Me.NumericUpDown3.Size = New System.Drawing.Size(60, 20)
        Me.NumericUpDown3.TabIndex = 40
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(6, 400)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(330, 13)
        Me.Label18.TabIndex = 41
        Me.Label18.Text = "Ctrl+B en Posición, Subcontratista o Artículo busca por texto"
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Location = New System.Drawing.Point(355, 6)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(112, 17)
        Me.RadioButton1.TabIndex = 42
        Me.RadioButton1.Text = "Sin cargo a cliente"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(355, 28)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(98, 17)
        Me.RadioButton2.TabIndex = 43
        Me.RadioButton2.Text = "Cargo a cliente"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(435, 74)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(42, 13)
        Me.Label9.TabIndex = 44
        Me.Label9.Text = "Importe"
        '
        'TextBox11
        '
        Me.TextBox11.Location = New System.Drawing.Point(490, 71)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(70, 20)
        Me.TextBox11.TabIndex = 45
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(415, 103)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(66, 13)
        Me.Label13.TabIndex = 46
        Me.Label13.Text = "Incrementos"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(490, 100)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(70, 20)
        Me.TextBox1.TabIndex = 47
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(450, 129)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(31, 13)
        Me.Label19.TabIndex = 48
        Me.Label19.Text = "Total"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(490, 126)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(70, 20)
        Me.TextBox2.TabIndex = 49
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(355, 155)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(78, 13)
        Me.Label11.TabIndex = 50
        Me.Label11.Text = "Observaciones"
        '
        'TextBox3
        '
        Me.TextBox3.Multiline = True
        Me.TextBox3.Location = New System.Drawing.Point(355, 170)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(205, 100)
        Me.TextBox3.TabIndex = 51
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(355, 280)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(205, 28)
        Me.Button1.TabIndex = 52
        Me.Button1.Text = "Guardar línea"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'SplitContainer28
        '
        Me.SplitContainer28.Panel1.Controls.Add(Me.Panel7)
        Me.SplitContainer28.Panel2.Controls.Add(Me.Label7)
        Me.SplitContainer28.Panel2.Controls.Add(Me.Panel6)
        Me.SplitContainer28.Panel2.Controls.Add(Me.Panel8)
        Me.SplitContainer28.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer28.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer28.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer28.Name = "SplitContainer28"
        Me.SplitContainer28.Size = New System.Drawing.Size(517, 420)
        Me.SplitContainer28.SplitterDistance = 200
        Me.SplitContainer28.TabIndex = 0
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.Label2)
        Me.Panel7.Controls.Add(Me.Label59)
        Me.Panel7.Controls.Add(Me.ComboBox17)
        Me.Panel7.Controls.Add(Me.Label4)
        Me.Panel7.Controls.Add(Me.Label61)
        Me.Panel7.Controls.Add(Me.ComboBox15)
        Me.Panel7.Controls.Add(Me.Label63)
        Me.Panel7.Controls.Add(Me.TextBox38)
        Me.Panel7.Controls.Add(Me.Label5)
        Me.Panel7.Controls.Add(Me.Label65)
        Me.Panel7.Controls.Add(Me.TextBox35)
        Me.Panel7.Controls.Add(Me.Label69)
        Me.Panel7.Controls.Add(Me.TextBox7)
        Me.Panel7.Controls.Add(Me.Label70)
        Me.Panel7.Controls.Add(Me.TextBox36)
        Me.Panel7.Controls.Add(Me.Panel4)
        Me.Panel7.Controls.Add(Me.Label80)
        Me.Panel7.Controls.Add(Me.TextBox5)
        Me.Panel7.Controls.Add(Me.Button8)
        Me.Panel7.Controls.Add(Me.Button6)
        Me.Panel7.Controls.Add(Me.Button10)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel7.AutoScroll = True
        Me.Panel7.Location = New System.Drawing.Point(0, 0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(517, 200)
        Me.Panel7.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(130, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Artículo del alias (tarifa)"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(6, 31)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(91, 13)
        Me.Label59.TabIndex = 1
        Me.Label59.Text = "Artículo compras"
        '
        'ComboBox17
        '
        Me.ComboBox17.FormattingEnabled = True
        Me.ComboBox17.Location = New System.Drawing.Point(110, 28)
        Me.ComboBox17.Name = "ComboBox17"
        Me.ComboBox17.Size = New System.Drawing.Size(300, 21)
        Me.ComboBox17.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(415, 31)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "(Ctrl+B busca)"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(6, 57)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(41, 13)
        Me.Label61.TabIndex = 4
        Me.Label61.Text = "Unidad"
        '
        'ComboBox15
        '
        Me.ComboBox15.FormattingEnabled = True
        Me.ComboBox15.Location = New System.Drawing.Point(110, 54)
        Me.ComboBox15.Name = "ComboBox15"
        Me.ComboBox15.Size = New System.Drawing.Size(70, 21)
        Me.ComboBox15.TabIndex = 5
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(190, 57)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(37, 13)
        Me.Label63.TabIndex = 6
        Me.Label63.Text = "Precio"
        '
        'TextBox38
        '
        Me.TextBox38.Location = New System.Drawing.Point(240, 54)
        Me.TextBox38.Name = "TextBox38"
        Me.TextBox38.Size = New System.Drawing.Size(70, 20)
        Me.TextBox38.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(312, 57)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(13, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "€"
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(330, 57)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(41, 13)
        Me.Label65.TabIndex = 9
        Me.Label65.Text = "Dto. %"
        '
        'TextBox35
        '
        Me.TextBox35.Location = New System.Drawing.Point(380, 54)
        Me.TextBox35.Name = "TextBox35"
        Me.TextBox35.Size = New System.Drawing.Size(60, 20)
        Me.TextBox35.TabIndex = 10
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(6, 83)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(84, 13)
        Me.Label69.TabIndex = 11
        Me.Label69.Text = "Precio adicional"
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(110, 80)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(70, 20)
        Me.TextBox7.TabIndex = 12
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(190, 83)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(80, 13)
        Me.Label70.TabIndex = 13
        Me.Label70.Text = "Mín. facturable"
        '
        'TextBox36
        '
        Me.TextBox36.Location = New System.Drawing.Point(280, 80)
        Me.TextBox36.Name = "TextBox36"
        Me.TextBox36.Size = New System.Drawing.Size(60, 20)
        Me.TextBox36.TabIndex = 14
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.RadioButton3)
        Me.Panel4.Controls.Add(Me.RadioButton4)
        Me.Panel4.Location = New System.Drawing.Point(6, 104)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(420, 24)
        Me.Panel4.TabIndex = 15
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Location = New System.Drawing.Point(0, 3)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(112, 17)
        Me.RadioButton3.TabIndex = 0
        Me.RadioButton3.Text = "Sin cargo a cliente"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.TabStop = True
        Me.RadioButton4.Location = New System.Drawing.Point(150, 3)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(98, 17)
        Me.RadioButton4.TabIndex = 1
        Me.RadioButton4.Text = "Cargo a cliente"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(6, 135)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(78, 13)
        Me.Label80.TabIndex = 16
        Me.Label80.Text = "Observaciones"
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(110, 132)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(390, 20)
        Me.TextBox5.TabIndex = 17
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(110, 158)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(120, 25)
        Me.Button8.TabIndex = 18
        Me.Button8.Text = "Añadir artículo"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(235, 158)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(120, 25)
        Me.Button6.TabIndex = 19
        Me.Button6.Text = "Modificar artículo"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(360, 158)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(120, 25)
        Me.Button10.TabIndex = 20
        Me.Button10.Text = "Eliminar artículo"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 2)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(66, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Incrementos"
        '
        'Panel6
        '
        Me.Panel6.AutoScroll = True
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Location = New System.Drawing.Point(0, 18)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(510, 100)
        Me.Panel6.TabIndex = 1
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.Label73)
        Me.Panel8.Controls.Add(Me.Label78)
        Me.Panel8.Controls.Add(Me.TextBox39)
        Me.Panel8.Controls.Add(Me.Label72)
        Me.Panel8.Controls.Add(Me.TextBox37)
        Me.Panel8.Controls.Add(Me.Panel5)
        Me.Panel8.Controls.Add(Me.Label77)
        Me.Panel8.Controls.Add(Me.TextBox40)
        Me.Panel8.Controls.Add(Me.Button7)
        Me.Panel8.Controls.Add(Me.Label76)
        Me.Panel8.Controls.Add(Me.ComboBox22)
        Me.Panel8.Controls.Add(Me.Label74)
        Me.Panel8.Controls.Add(Me.ComboBox20)
        Me.Panel8.Controls.Add(Me.Button11)
        Me.Panel8.Controls.Add(Me.Button12)
        Me.Panel8.Location = New System.Drawing.Point(0, 120)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(510, 95)
        Me.Panel8.TabIndex = 2
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(3, 3)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(92, 13)
        Me.Label73.TabIndex = 0
        Me.Label73.Text = "Nuevo incremento"
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(3, 25)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(44, 13)
        Me.Label78.TabIndex = 1
        Me.Label78.Text = "Nombre"
        '
        'TextBox39
        '
        Me.TextBox39.Location = New System.Drawing.Point(90, 22)
        Me.TextBox39.Name = "TextBox39"
        Me.TextBox39.Size = New System.Drawing.Size(190, 20)
        Me.TextBox39.TabIndex = 2
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(290, 25)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(31, 13)
        Me.Label72.TabIndex = 3
        Me.Label72.Text = "Valor"
        '
        'TextBox37
        '
        Me.TextBox37.Location = New System.Drawing.Point(330, 22)
        Me.TextBox37.Name = "TextBox37"
        Me.TextBox37.Size = New System.Drawing.Size(60, 20)
        Me.TextBox37.TabIndex = 4
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.RadioButton7)
        Me.Panel5.Controls.Add(Me.RadioButton8)
        Me.Panel5.Location = New System.Drawing.Point(395, 20)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(90, 24)
        Me.Panel5.TabIndex = 5
        '
        'RadioButton7
        '
        Me.RadioButton7.AutoSize = True
        Me.RadioButton7.Checked = True
        Me.RadioButton7.TabStop = True
        Me.RadioButton7.Location = New System.Drawing.Point(0, 3)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Size = New System.Drawing.Size(33, 17)
        Me.RadioButton7.TabIndex = 0
        Me.RadioButton7.Text = "%"
        Me.RadioButton7.UseVisualStyleBackColor = True
        '
        'RadioButton8
        '
        Me.RadioButton8.AutoSize = True
        Me.RadioButton8.TabStop = True
        Me.RadioButton8.Location = New System.Drawing.Point(45, 3)
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton8.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton8.TabIndex = 1
        Me.RadioButton8.Text = "€"
        Me.RadioButton8.UseVisualStyleBackColor = True
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(3, 51)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(78, 13)
        Me.Label77.TabIndex = 6
        Me.Label77.Text = "Observaciones"
        '
        'TextBox40
        '
        Me.TextBox40.Location = New System.Drawing.Point(90, 48)
        Me.TextBox40.Name = "TextBox40"
        Me.TextBox40.Size = New System.Drawing.Size(290, 20)
        Me.TextBox40.TabIndex = 7
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(390, 46)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(120, 25)
        Me.Button7.TabIndex = 8
        Me.Button7.Text = "Crear incremento"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(3, 77)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(50, 13)
        Me.Label76.TabIndex = 9
        Me.Label76.Enabled = False
        Me.Label76.Text = ""
        '
        'ComboBox22
        '
        Me.ComboBox22.FormattingEnabled = True
        Me.ComboBox22.Enabled = False
        Me.ComboBox22.Location = New System.Drawing.Point(90, 74)
        Me.ComboBox22.Name = "ComboBox22"
        Me.ComboBox22.Size = New System.Drawing.Size(100, 21)
        Me.ComboBox22.TabIndex = 10
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(200, 77)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(50, 13)
        Me.Label74.TabIndex = 11
        Me.Label74.Enabled = False
        Me.Label74.Text = ""
        '
        'ComboBox20
        '
        Me.ComboBox20.FormattingEnabled = True
        Me.ComboBox20.Enabled = False
        Me.ComboBox20.Location = New System.Drawing.Point(250, 74)
        Me.ComboBox20.Name = "ComboBox20"
        Me.ComboBox20.Size = New System.Drawing.Size(100, 21)
        Me.ComboBox20.TabIndex = 12
        '
        'Button11
        '
        Me.Button11.Enabled = False
        Me.Button11.Location = New System.Drawing.Point(360, 73)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(70, 23)
        Me.Button11.TabIndex = 13
        Me.Button11.Text = ""
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Enabled = False
        Me.Button12.Location = New System.Drawing.Point(435, 73)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(70, 23)
        Me.Button12.TabIndex = 14
        Me.Button12.Text = ""
        Me.Button12.UseVisualStyleBackColor = True
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.Panel1)
        Me.SplitContainer2.Panel2.Controls.Add(Me.DataGridView1)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel2)
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Size = New System.Drawing.Size(1355, 399)
        Me.SplitContainer2.SplitterDistance = 66
        Me.SplitContainer2.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.SplitContainer6)
        Me.Panel1.Controls.Add(Me.SplitContainer7)
        Me.Panel1.Controls.Add(Me.SplitContainer8)
        Me.Panel1.Controls.Add(Me.SplitContainer12)
        Me.Panel1.Controls.Add(Me.SplitContainer13)
        Me.Panel1.Controls.Add(Me.SplitContainer15)
        Me.Panel1.Controls.Add(Me.SplitContainer20)
        Me.Panel1.Controls.Add(Me.SplitContainer23)
        Me.Panel1.Controls.Add(Me.Button24)
        Me.Panel1.Controls.Add(Me.SplitContainer11)
        Me.Panel1.Controls.Add(Me.Button5)
        Me.Panel1.Controls.Add(Me.Button22)
        Me.Panel1.Controls.Add(Me.Button18)
        Me.Panel1.Controls.Add(Me.Button9)
        Me.Panel1.Controls.Add(Me.Button20)
        Me.Panel1.Controls.Add(Me.Button29)
        Me.Panel1.Controls.Add(Me.Button28)
        Me.Panel1.Controls.Add(Me.Label22)
        Me.Panel1.Controls.Add(Me.Button32)
        Me.Panel1.Controls.Add(Me.Button33)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.AutoScroll = True
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1355, 66)
        Me.Panel1.TabIndex = 0
        '
        'SplitContainer6
        '
        Me.SplitContainer6.Panel1.Controls.Add(Me.Button4)
        Me.SplitContainer6.Panel2.Controls.Add(Me.Button3)
        Me.SplitContainer6.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer6.Name = "SplitContainer6"
        Me.SplitContainer6.Size = New System.Drawing.Size(200, 28)
        Me.SplitContainer6.SplitterDistance = 98
        Me.SplitContainer6.TabIndex = 0
        '
        'Button4
        '
        Me.Button4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button4.Location = New System.Drawing.Point(0, 0)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(100, 28)
        Me.Button4.TabIndex = 0
        Me.Button4.Text = "Subcontratista"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button3.Location = New System.Drawing.Point(0, 0)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(100, 28)
        Me.Button3.TabIndex = 0
        Me.Button3.Text = "Pedido"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'SplitContainer7
        '
        Me.SplitContainer7.Panel1.Controls.Add(Me.SplitContainer3)
        Me.SplitContainer7.Panel2Collapsed = True
        Me.SplitContainer7.Location = New System.Drawing.Point(208, 3)
        Me.SplitContainer7.Name = "SplitContainer7"
        Me.SplitContainer7.Size = New System.Drawing.Size(140, 28)
        Me.SplitContainer7.TabIndex = 1
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.SplitContainer4)
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Panel2Collapsed = True
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Size = New System.Drawing.Size(140, 28)
        Me.SplitContainer3.TabIndex = 0
        '
        'SplitContainer4
        '
        Me.SplitContainer4.Panel1.Controls.Add(Me.Button14)
        Me.SplitContainer4.Panel2.Controls.Add(Me.Button19)
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer4.Name = "SplitContainer4"
        Me.SplitContainer4.Size = New System.Drawing.Size(140, 28)
        Me.SplitContainer4.SplitterDistance = 68
        Me.SplitContainer4.TabIndex = 0
        '
        'Button14
        '
        Me.Button14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button14.Enabled = False
        Me.Button14.Location = New System.Drawing.Point(0, 0)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(100, 28)
        Me.Button14.TabIndex = 0
        Me.Button14.Text = ""
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Button19
        '
        Me.Button19.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button19.Enabled = False
        Me.Button19.Location = New System.Drawing.Point(0, 0)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(100, 28)
        Me.Button19.TabIndex = 0
        Me.Button19.Text = ""
        Me.Button19.UseVisualStyleBackColor = True
        '
        'SplitContainer8
        '
        Me.SplitContainer8.Panel1.Controls.Add(Me.SplitContainer9)
        Me.SplitContainer8.Panel2Collapsed = True
        Me.SplitContainer8.Location = New System.Drawing.Point(353, 3)
        Me.SplitContainer8.Name = "SplitContainer8"
        Me.SplitContainer8.Size = New System.Drawing.Size(70, 28)
        Me.SplitContainer8.TabIndex = 2
        '
        'SplitContainer9
        '
        Me.SplitContainer9.Panel1.Controls.Add(Me.SplitContainer10)
        Me.SplitContainer9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer9.Panel2Collapsed = True
        Me.SplitContainer9.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer9.Name = "SplitContainer9"
        Me.SplitContainer9.Size = New System.Drawing.Size(70, 28)
        Me.SplitContainer9.TabIndex = 0
        '
        'SplitContainer10
        '
        Me.SplitContainer10.Panel1.Controls.Add(Me.Button21)
        Me.SplitContainer10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer10.Panel2Collapsed = True
        Me.SplitContainer10.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer10.Name = "SplitContainer10"
        Me.SplitContainer10.Size = New System.Drawing.Size(70, 28)
        Me.SplitContainer10.TabIndex = 0
        '
        'Button21
        '
        Me.Button21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button21.Enabled = False
        Me.Button21.Location = New System.Drawing.Point(0, 0)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(100, 28)
        Me.Button21.TabIndex = 0
        Me.Button21.Text = ""
        Me.Button21.UseVisualStyleBackColor = True
        '
        'SplitContainer12
        '
        Me.SplitContainer12.Panel1.Controls.Add(Me.Button23)
        Me.SplitContainer12.Panel2Collapsed = True
        Me.SplitContainer12.Location = New System.Drawing.Point(428, 3)
        Me.SplitContainer12.Name = "SplitContainer12"
        Me.SplitContainer12.Size = New System.Drawing.Size(120, 28)
        Me.SplitContainer12.TabIndex = 3
        '
        'Button23
        '
        Me.Button23.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button23.Location = New System.Drawing.Point(0, 0)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(100, 28)
        Me.Button23.TabIndex = 0
        Me.Button23.Text = "Con Cargo a OT"
        Me.Button23.UseVisualStyleBackColor = True
        '
        'SplitContainer13
        '
        Me.SplitContainer13.Panel1.Controls.Add(Me.SplitContainer14)
        Me.SplitContainer13.Panel2Collapsed = True
        Me.SplitContainer13.Location = New System.Drawing.Point(553, 3)
        Me.SplitContainer13.Name = "SplitContainer13"
        Me.SplitContainer13.Size = New System.Drawing.Size(70, 28)
        Me.SplitContainer13.TabIndex = 4
        '
        'SplitContainer14
        '
        Me.SplitContainer14.Panel1.Controls.Add(Me.Button25)
        Me.SplitContainer14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer14.Panel2Collapsed = True
        Me.SplitContainer14.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer14.Name = "SplitContainer14"
        Me.SplitContainer14.Size = New System.Drawing.Size(70, 28)
        Me.SplitContainer14.TabIndex = 0
        '
        'Button25
        '
        Me.Button25.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button25.Enabled = False
        Me.Button25.Location = New System.Drawing.Point(0, 0)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(100, 28)
        Me.Button25.TabIndex = 0
        Me.Button25.Text = ""
        Me.Button25.UseVisualStyleBackColor = True
        '
        'SplitContainer15
        '
        Me.SplitContainer15.Panel1.Controls.Add(Me.Button26)
        Me.SplitContainer15.Panel2.Controls.Add(Me.Button27)
        Me.SplitContainer15.Location = New System.Drawing.Point(628, 3)
        Me.SplitContainer15.Name = "SplitContainer15"
        Me.SplitContainer15.Size = New System.Drawing.Size(220, 28)
        Me.SplitContainer15.SplitterDistance = 118
        Me.SplitContainer15.TabIndex = 5
        '
        'Button26
        '
        Me.Button26.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button26.Location = New System.Drawing.Point(0, 0)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(100, 28)
        Me.Button26.TabIndex = 0
        Me.Button26.Text = "Exportar a Excel"
        Me.Button26.UseVisualStyleBackColor = True
        '
        'Button27
        '
        Me.Button27.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button27.Location = New System.Drawing.Point(0, 0)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(100, 28)
        Me.Button27.TabIndex = 0
        Me.Button27.Text = "Filtrar"
        Me.Button27.UseVisualStyleBackColor = True
        '
        'SplitContainer20
        '
        Me.SplitContainer20.Panel1.Controls.Add(Me.SplitContainer19)
        Me.SplitContainer20.Panel2Collapsed = True
        Me.SplitContainer20.Location = New System.Drawing.Point(853, 3)
        Me.SplitContainer20.Name = "SplitContainer20"
        Me.SplitContainer20.Size = New System.Drawing.Size(180, 28)
        Me.SplitContainer20.TabIndex = 6
        '
        'SplitContainer19
        '
        Me.SplitContainer19.Panel1.Controls.Add(Me.SplitContainer21)
        Me.SplitContainer19.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer19.Panel2Collapsed = True
        Me.SplitContainer19.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer19.Name = "SplitContainer19"
        Me.SplitContainer19.Size = New System.Drawing.Size(180, 28)
        Me.SplitContainer19.TabIndex = 0
        '
        'SplitContainer21
        '
        Me.SplitContainer21.Panel1.Controls.Add(Me.SplitContainer22)
        Me.SplitContainer21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer21.Panel2Collapsed = True
        Me.SplitContainer21.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer21.Name = "SplitContainer21"
        Me.SplitContainer21.Size = New System.Drawing.Size(180, 28)
        Me.SplitContainer21.TabIndex = 0
        '
        'SplitContainer22
        '
        Me.SplitContainer22.Panel1.Controls.Add(Me.Button13)
        Me.SplitContainer22.Panel2.Controls.Add(Me.Button17)
        Me.SplitContainer22.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer22.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer22.Name = "SplitContainer22"
        Me.SplitContainer22.Size = New System.Drawing.Size(180, 28)
        Me.SplitContainer22.SplitterDistance = 68
        Me.SplitContainer22.TabIndex = 0
        '
        'Button13
        '
        Me.Button13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button13.Enabled = False
        Me.Button13.Location = New System.Drawing.Point(0, 0)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(100, 28)
        Me.Button13.TabIndex = 0
        Me.Button13.Text = ""
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Button17
        '
        Me.Button17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button17.Location = New System.Drawing.Point(0, 0)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(100, 28)
        Me.Button17.TabIndex = 0
        Me.Button17.Text = "Posición"
        Me.Button17.UseVisualStyleBackColor = True
        '
        'SplitContainer23
        '
        Me.SplitContainer23.Panel1.Controls.Add(Me.SplitContainer24)
        Me.SplitContainer23.Panel2Collapsed = True
        Me.SplitContainer23.Location = New System.Drawing.Point(1038, 3)
        Me.SplitContainer23.Name = "SplitContainer23"
        Me.SplitContainer23.Size = New System.Drawing.Size(230, 28)
        Me.SplitContainer23.TabIndex = 7
        '
        'SplitContainer24
        '
        Me.SplitContainer24.Panel1.Controls.Add(Me.SplitContainer25)
        Me.SplitContainer24.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer24.Panel2Collapsed = True
        Me.SplitContainer24.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer24.Name = "SplitContainer24"
        Me.SplitContainer24.Size = New System.Drawing.Size(230, 28)
        Me.SplitContainer24.TabIndex = 0
        '
        'SplitContainer25
        '
        Me.SplitContainer25.Panel1.Controls.Add(Me.Button30)
        Me.SplitContainer25.Panel2.Controls.Add(Me.Button31)
        Me.SplitContainer25.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer25.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer25.Name = "SplitContainer25"
        Me.SplitContainer25.Size = New System.Drawing.Size(230, 28)
        Me.SplitContainer25.SplitterDistance = 88
        Me.SplitContainer25.TabIndex = 0
        '
        'Button30
        '
        Me.Button30.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button30.Location = New System.Drawing.Point(0, 0)
        Me.Button30.Name = "Button30"
        Me.Button30.Size = New System.Drawing.Size(100, 28)
        Me.Button30.TabIndex = 0
        Me.Button30.Text = "Factura"
        Me.Button30.UseVisualStyleBackColor = True
        '
        'Button31
        '
        Me.Button31.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button31.Location = New System.Drawing.Point(0, 0)
        Me.Button31.Name = "Button31"
        Me.Button31.Size = New System.Drawing.Size(100, 28)
        Me.Button31.TabIndex = 0
        Me.Button31.Text = "Acciones Albarán"
        Me.Button31.UseVisualStyleBackColor = True
        '
        'Button24
        '
        Me.Button24.Enabled = False
        Me.Button24.Location = New System.Drawing.Point(1273, 3)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(65, 28)
        Me.Button24.TabIndex = 8
        Me.Button24.Text = ""
        Me.Button24.UseVisualStyleBackColor = True
        '
        'SplitContainer11
        '
        Me.SplitContainer11.Panel1.Controls.Add(Me.SplitContainer5)
        Me.SplitContainer11.Panel2Collapsed = True
        Me.SplitContainer11.Location = New System.Drawing.Point(3, 34)
        Me.SplitContainer11.Name = "SplitContainer11"
        Me.SplitContainer11.Size = New System.Drawing.Size(370, 28)
        Me.SplitContainer11.TabIndex = 9
        '
        'SplitContainer5
        '
        Me.SplitContainer5.Panel1.Controls.Add(Me.Button16)
        Me.SplitContainer5.Panel2.Controls.Add(Me.Label10)
        Me.SplitContainer5.Panel2.Controls.Add(Me.DateTimePicker6)
        Me.SplitContainer5.Panel2.Controls.Add(Me.Label14)
        Me.SplitContainer5.Panel2.Controls.Add(Me.DateTimePicker7)
        Me.SplitContainer5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer5.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer5.Name = "SplitContainer5"
        Me.SplitContainer5.Size = New System.Drawing.Size(370, 28)
        Me.SplitContainer5.SplitterDistance = 75
        Me.SplitContainer5.TabIndex = 0
        '
        'Button16
        '
        Me.Button16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button16.Location = New System.Drawing.Point(0, 0)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(75, 28)
        Me.Button16.TabIndex = 0
        Me.Button16.Text = "Periodo"
        Me.Button16.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(2, 7)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(38, 13)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Desde"
        '
        'DateTimePicker6
        '
        Me.DateTimePicker6.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker6.Location = New System.Drawing.Point(42, 4)
        Me.DateTimePicker6.Name = "DateTimePicker6"
        Me.DateTimePicker6.Size = New System.Drawing.Size(95, 20)
        Me.DateTimePicker6.TabIndex = 1
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(144, 7)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(35, 13)
        Me.Label14.TabIndex = 2
        Me.Label14.Text = "Hasta"
        '
        'DateTimePicker7
        '
        Me.DateTimePicker7.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker7.Location = New System.Drawing.Point(182, 4)
        Me.DateTimePicker7.Name = "DateTimePicker7"
        Me.DateTimePicker7.Size = New System.Drawing.Size(95, 20)
        Me.DateTimePicker7.TabIndex = 3
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(376, 34)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(80, 28)
        Me.Button5.TabIndex = 10
        Me.Button5.Text = "Artículo"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button22
        '
        Me.Button22.Location = New System.Drawing.Point(459, 34)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(75, 28)
        Me.Button22.TabIndex = 11
        Me.Button22.Text = "Albarán"
        Me.Button22.UseVisualStyleBackColor = True
        '
        'Button18
        '
        Me.Button18.Location = New System.Drawing.Point(537, 34)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(50, 28)
        Me.Button18.TabIndex = 12
        Me.Button18.Text = "OT"
        Me.Button18.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(590, 34)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(105, 28)
        Me.Button9.TabIndex = 13
        Me.Button9.Text = "Abierto/Cerrado"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button20
        '
        Me.Button20.Location = New System.Drawing.Point(698, 34)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(115, 28)
        Me.Button20.TabIndex = 14
        Me.Button20.Text = "Facturado/No fact."
        Me.Button20.UseVisualStyleBackColor = True
        '
        'Button29
        '
        Me.Button29.Location = New System.Drawing.Point(816, 34)
        Me.Button29.Name = "Button29"
        Me.Button29.Size = New System.Drawing.Size(100, 28)
        Me.Button29.TabIndex = 15
        Me.Button29.Text = "Cargo a Cliente"
        Me.Button29.UseVisualStyleBackColor = True
        '
        'Button28
        '
        Me.Button28.Location = New System.Drawing.Point(919, 34)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(150, 28)
        Me.Button28.TabIndex = 16
        Me.Button28.Text = "Agrupar"
        Me.Button28.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(1075, 41)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(40, 13)
        Me.Label22.TabIndex = 17
        Me.Label22.Text = "Acción"
        '
        'Button32
        '
        Me.Button32.Location = New System.Drawing.Point(1118, 34)
        Me.Button32.Name = "Button32"
        Me.Button32.Size = New System.Drawing.Size(105, 28)
        Me.Button32.TabIndex = 18
        Me.Button32.Text = "Acciones Línea"
        Me.Button32.UseVisualStyleBackColor = True
        '
        'Button33
        '
        Me.Button33.Location = New System.Drawing.Point(1226, 34)
        Me.Button33.Name = "Button33"
        Me.Button33.Size = New System.Drawing.Size(100, 28)
        Me.Button33.TabIndex = 19
        Me.Button33.Text = "Aplicar acción"
        Me.Button33.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersWidth = 41
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(1355, 289)
        Me.DataGridView1.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.TextBox16)
        Me.Panel2.Controls.Add(Me.TextBox10)
        Me.Panel2.Controls.Add(Me.TextBox9)
        Me.Panel2.Controls.Add(Me.TextBox18)
        Me.Panel2.Controls.Add(Me.TextBox19)
        Me.Panel2.Controls.Add(Me.TextBox20)
        Me.Panel2.Controls.Add(Me.TextBox44)
        Me.Panel2.Controls.Add(Me.TextBox43)
        Me.Panel2.Controls.Add(Me.TextBox42)
        Me.Panel2.Controls.Add(Me.TextBox41)
        Me.Panel2.Controls.Add(Me.TextBox34)
        Me.Panel2.Controls.Add(Me.TextBox33)
        Me.Panel2.Controls.Add(Me.TextBox32)
        Me.Panel2.Controls.Add(Me.TextBox31)
        Me.Panel2.Controls.Add(Me.TextBox30)
        Me.Panel2.Controls.Add(Me.TextBox29)
        Me.Panel2.Controls.Add(Me.TextBox28)
        Me.Panel2.Controls.Add(Me.TextBox27)
        Me.Panel2.Controls.Add(Me.TextBox52)
        Me.Panel2.Controls.Add(Me.TextBox46)
        Me.Panel2.Controls.Add(Me.TextBox50)
        Me.Panel2.Controls.Add(Me.TextBox48)
        Me.Panel2.Controls.Add(Me.TextBox47)
        Me.Panel2.Controls.Add(Me.TextBox49)
        Me.Panel2.Controls.Add(Me.TextBox45)
        Me.Panel2.Controls.Add(Me.TextBox51)
        Me.Panel2.Controls.Add(Me.TextBox53)
        Me.Panel2.Controls.Add(Me.TextBox54)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.AutoScroll = True
        Me.Panel2.Location = New System.Drawing.Point(0, 289)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1355, 40)
        Me.Panel2.TabIndex = 1
        '
        'TextBox16
        '
        Me.TextBox16.ReadOnly = True
        Me.TextBox16.Location = New System.Drawing.Point(41, 0)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Size = New System.Drawing.Size(70, 20)
        Me.TextBox16.TabIndex = 0
        '
        'TextBox10
        '
        Me.TextBox10.ReadOnly = True
        Me.TextBox10.Location = New System.Drawing.Point(111, 0)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(50, 20)
        Me.TextBox10.TabIndex = 1
        '
        'TextBox9
        '
        Me.TextBox9.ReadOnly = True
        Me.TextBox9.Location = New System.Drawing.Point(161, 0)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(200, 20)
        Me.TextBox9.TabIndex = 2
        '
        'TextBox18
        '
        Me.TextBox18.ReadOnly = True
        Me.TextBox18.Location = New System.Drawing.Point(361, 0)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Size = New System.Drawing.Size(200, 20)
        Me.TextBox18.TabIndex = 3
        '
        'TextBox19
        '
        Me.TextBox19.ReadOnly = True
        Me.TextBox19.Location = New System.Drawing.Point(561, 0)
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Size = New System.Drawing.Size(120, 20)
        Me.TextBox19.TabIndex = 4
        '
        'TextBox20
        '
        Me.TextBox20.ReadOnly = True
        Me.TextBox20.Location = New System.Drawing.Point(681, 0)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Size = New System.Drawing.Size(120, 20)
        Me.TextBox20.TabIndex = 5
        '
        'TextBox44
        '
        Me.TextBox44.ReadOnly = True
        Me.TextBox44.Location = New System.Drawing.Point(801, 0)
        Me.TextBox44.Name = "TextBox44"
        Me.TextBox44.Size = New System.Drawing.Size(120, 20)
        Me.TextBox44.TabIndex = 6
        '
        'TextBox43
        '
        Me.TextBox43.ReadOnly = True
        Me.TextBox43.Location = New System.Drawing.Point(921, 0)
        Me.TextBox43.Name = "TextBox43"
        Me.TextBox43.Size = New System.Drawing.Size(70, 20)
        Me.TextBox43.TabIndex = 7
        '
        'TextBox42
        '
        Me.TextBox42.ReadOnly = True
        Me.TextBox42.Location = New System.Drawing.Point(991, 0)
        Me.TextBox42.Name = "TextBox42"
        Me.TextBox42.Size = New System.Drawing.Size(70, 20)
        Me.TextBox42.TabIndex = 8
        '
        'TextBox41
        '
        Me.TextBox41.ReadOnly = True
        Me.TextBox41.Location = New System.Drawing.Point(1061, 0)
        Me.TextBox41.Name = "TextBox41"
        Me.TextBox41.Size = New System.Drawing.Size(70, 20)
        Me.TextBox41.TabIndex = 9
        '
        'TextBox34
        '
        Me.TextBox34.ReadOnly = True
        Me.TextBox34.Location = New System.Drawing.Point(1131, 0)
        Me.TextBox34.Name = "TextBox34"
        Me.TextBox34.Size = New System.Drawing.Size(70, 20)
        Me.TextBox34.TabIndex = 10
        '
        'TextBox33
        '
        Me.TextBox33.ReadOnly = True
        Me.TextBox33.Location = New System.Drawing.Point(1201, 0)
        Me.TextBox33.Name = "TextBox33"
        Me.TextBox33.Size = New System.Drawing.Size(70, 20)
        Me.TextBox33.TabIndex = 11
        '
        'TextBox32
        '
        Me.TextBox32.ReadOnly = True
        Me.TextBox32.Location = New System.Drawing.Point(1271, 0)
        Me.TextBox32.Name = "TextBox32"
        Me.TextBox32.Size = New System.Drawing.Size(75, 20)
        Me.TextBox32.TabIndex = 12
        '
        'TextBox31
        '
        Me.TextBox31.ReadOnly = True
        Me.TextBox31.Location = New System.Drawing.Point(1346, 0)
        Me.TextBox31.Name = "TextBox31"
        Me.TextBox31.Size = New System.Drawing.Size(250, 20)
        Me.TextBox31.TabIndex = 13
        '
        'TextBox30
        '
        Me.TextBox30.ReadOnly = True
        Me.TextBox30.Location = New System.Drawing.Point(1596, 0)
        Me.TextBox30.Name = "TextBox30"
        Me.TextBox30.Size = New System.Drawing.Size(50, 20)
        Me.TextBox30.TabIndex = 14
        '
        'TextBox29
        '
        Me.TextBox29.ReadOnly = True
        Me.TextBox29.Location = New System.Drawing.Point(1646, 0)
        Me.TextBox29.Name = "TextBox29"
        Me.TextBox29.Size = New System.Drawing.Size(50, 20)
        Me.TextBox29.TabIndex = 15
        '
        'TextBox28
        '
        Me.TextBox28.ReadOnly = True
        Me.TextBox28.Location = New System.Drawing.Point(1696, 0)
        Me.TextBox28.Name = "TextBox28"
        Me.TextBox28.Size = New System.Drawing.Size(50, 20)
        Me.TextBox28.TabIndex = 16
        '
        'TextBox27
        '
        Me.TextBox27.ReadOnly = True
        Me.TextBox27.Location = New System.Drawing.Point(1746, 0)
        Me.TextBox27.Name = "TextBox27"
        Me.TextBox27.Size = New System.Drawing.Size(50, 20)
        Me.TextBox27.TabIndex = 17
        '
        'TextBox52
        '
        Me.TextBox52.ReadOnly = True
        Me.TextBox52.Location = New System.Drawing.Point(1796, 0)
        Me.TextBox52.Name = "TextBox52"
        Me.TextBox52.Size = New System.Drawing.Size(70, 20)
        Me.TextBox52.TabIndex = 18
        '
        'TextBox46
        '
        Me.TextBox46.ReadOnly = True
        Me.TextBox46.Location = New System.Drawing.Point(1866, 0)
        Me.TextBox46.Name = "TextBox46"
        Me.TextBox46.Size = New System.Drawing.Size(70, 20)
        Me.TextBox46.TabIndex = 19
        '
        'TextBox50
        '
        Me.TextBox50.ReadOnly = True
        Me.TextBox50.Location = New System.Drawing.Point(1936, 0)
        Me.TextBox50.Name = "TextBox50"
        Me.TextBox50.Size = New System.Drawing.Size(50, 20)
        Me.TextBox50.TabIndex = 20
        '
        'TextBox48
        '
        Me.TextBox48.ReadOnly = True
        Me.TextBox48.Location = New System.Drawing.Point(1986, 0)
        Me.TextBox48.Name = "TextBox48"
        Me.TextBox48.Size = New System.Drawing.Size(70, 20)
        Me.TextBox48.TabIndex = 21
        '
        'TextBox47
        '
        Me.TextBox47.ReadOnly = True
        Me.TextBox47.Location = New System.Drawing.Point(2056, 0)
        Me.TextBox47.Name = "TextBox47"
        Me.TextBox47.Size = New System.Drawing.Size(50, 20)
        Me.TextBox47.TabIndex = 22
        '
        'TextBox49
        '
        Me.TextBox49.ReadOnly = True
        Me.TextBox49.Location = New System.Drawing.Point(2106, 0)
        Me.TextBox49.Name = "TextBox49"
        Me.TextBox49.Size = New System.Drawing.Size(70, 20)
        Me.TextBox49.TabIndex = 23
        '
        'TextBox45
        '
        Me.TextBox45.ReadOnly = True
        Me.TextBox45.Location = New System.Drawing.Point(2176, 0)
        Me.TextBox45.Name = "TextBox45"
        Me.TextBox45.Size = New System.Drawing.Size(50, 20)
        Me.TextBox45.TabIndex = 24
        '
        'TextBox51
        '
        Me.TextBox51.ReadOnly = True
        Me.TextBox51.Location = New System.Drawing.Point(2226, 0)
        Me.TextBox51.Name = "TextBox51"
        Me.TextBox51.Size = New System.Drawing.Size(70, 20)
        Me.TextBox51.TabIndex = 25
        '
        'TextBox53
        '
        Me.TextBox53.ReadOnly = True
        Me.TextBox53.Location = New System.Drawing.Point(2296, 0)
        Me.TextBox53.Name = "TextBox53"
        Me.TextBox53.Size = New System.Drawing.Size(70, 20)
        Me.TextBox53.TabIndex = 26
        '
        'TextBox54
        '
        Me.TextBox54.ReadOnly = True
        Me.TextBox54.Location = New System.Drawing.Point(2366, 0)
        Me.TextBox54.Name = "TextBox54"
        Me.TextBox54.Size = New System.Drawing.Size(70, 20)
        Me.TextBox54.TabIndex = 27
        '
        'Subcontratas_Mantenimiento
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1355, 823)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "Subcontratas_Mantenimiento"
        Me.Text = "Subcontratas - Mantenimiento"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer5.Panel1.ResumeLayout(False)
        Me.SplitContainer5.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer5.ResumeLayout(False)
        Me.SplitContainer11.Panel1.ResumeLayout(False)
        Me.SplitContainer11.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer11.ResumeLayout(False)
        Me.SplitContainer25.Panel1.ResumeLayout(False)
        Me.SplitContainer25.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer25, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer25.ResumeLayout(False)
        Me.SplitContainer24.Panel1.ResumeLayout(False)
        Me.SplitContainer24.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer24, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer24.ResumeLayout(False)
        Me.SplitContainer23.Panel1.ResumeLayout(False)
        Me.SplitContainer23.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer23, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer23.ResumeLayout(False)
        Me.SplitContainer22.Panel1.ResumeLayout(False)
        Me.SplitContainer22.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer22, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer22.ResumeLayout(False)
        Me.SplitContainer21.Panel1.ResumeLayout(False)
        Me.SplitContainer21.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer21, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer21.ResumeLayout(False)
        Me.SplitContainer19.Panel1.ResumeLayout(False)
        Me.SplitContainer19.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer19, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer19.ResumeLayout(False)
        Me.SplitContainer20.Panel1.ResumeLayout(False)
        Me.SplitContainer20.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer20, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer20.ResumeLayout(False)
        Me.SplitContainer15.Panel1.ResumeLayout(False)
        Me.SplitContainer15.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer15, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer15.ResumeLayout(False)
        Me.SplitContainer14.Panel1.ResumeLayout(False)
        Me.SplitContainer14.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer14, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer14.ResumeLayout(False)
        Me.SplitContainer13.Panel1.ResumeLayout(False)
        Me.SplitContainer13.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer13, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer13.ResumeLayout(False)
        Me.SplitContainer12.Panel1.ResumeLayout(False)
        Me.SplitContainer12.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer12, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer12.ResumeLayout(False)
        Me.SplitContainer10.Panel1.ResumeLayout(False)
        Me.SplitContainer10.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer10.ResumeLayout(False)
        Me.SplitContainer9.Panel1.ResumeLayout(False)
        Me.SplitContainer9.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer9.ResumeLayout(False)
        Me.SplitContainer8.Panel1.ResumeLayout(False)
        Me.SplitContainer8.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer8.ResumeLayout(False)
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.SplitContainer7.Panel1.ResumeLayout(False)
        Me.SplitContainer7.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer7.ResumeLayout(False)
        Me.SplitContainer6.Panel1.ResumeLayout(False)
        Me.SplitContainer6.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer6.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.SplitContainer28.Panel1.ResumeLayout(False)
        Me.SplitContainer28.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer28, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer28.ResumeLayout(False)
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.SplitContainer27.Panel1.ResumeLayout(False)
        Me.SplitContainer27.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer27, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer27.ResumeLayout(False)
        Me.SplitContainer17.Panel1.ResumeLayout(False)
        Me.SplitContainer17.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer17, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer17.ResumeLayout(False)
        Me.SplitContainer16.Panel1.ResumeLayout(False)
        Me.SplitContainer16.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer16, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer16.ResumeLayout(False)
        Me.SplitContainer26.Panel1.ResumeLayout(False)
        Me.SplitContainer26.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer26, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer26.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label62 As Label
    Friend WithEvents DateTimePicker2 As DateTimePicker
    Friend WithEvents Label60 As Label
    Friend WithEvents ComboBox4 As ComboBox
    Friend WithEvents TextBox12 As TextBox
    Friend WithEvents ComboBox5 As ComboBox
    Friend WithEvents Label21 As Label
    Friend WithEvents TextBox25 As TextBox
    Friend WithEvents Label44 As Label
    Friend WithEvents TextBox15 As TextBox
    Friend WithEvents Label42 As Label
    Friend WithEvents TextBox14 As TextBox
    Friend WithEvents TextBox8 As TextBox
    Friend WithEvents TextBox13 As TextBox
    Friend WithEvents Label29 As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents DateTimePicker4 As DateTimePicker
    Friend WithEvents Label33 As Label
    Friend WithEvents DateTimePicker5 As DateTimePicker
    Friend WithEvents Label34 As Label
    Friend WithEvents Label35 As Label
    Friend WithEvents NumericUpDown3 As NumericUpDown
    Friend WithEvents NumericUpDown4 As NumericUpDown
    Friend WithEvents Label37 As Label
    Friend WithEvents Label40 As Label
    Friend WithEvents TextBox26 As TextBox
    Friend WithEvents Label47 As Label
    Friend WithEvents Button15 As Button
    Friend WithEvents ComboBox19 As ComboBox
    Friend WithEvents Label71 As Label
    Friend WithEvents Panel6 As Panel
    Friend WithEvents Panel5 As Panel
    Friend WithEvents RadioButton7 As RadioButton
    Friend WithEvents RadioButton8 As RadioButton
    Friend WithEvents TextBox35 As TextBox
    Friend WithEvents Label70 As Label
    Friend WithEvents ComboBox17 As ComboBox
    Friend WithEvents Label59 As Label
    Friend WithEvents Label69 As Label
    Friend WithEvents Panel4 As Panel
    Friend WithEvents RadioButton3 As RadioButton
    Friend WithEvents RadioButton4 As RadioButton
    Friend WithEvents ComboBox14 As ComboBox
    Friend WithEvents TextBox36 As TextBox
    Friend WithEvents Label61 As Label
    Friend WithEvents ComboBox15 As ComboBox
    Friend WithEvents Label63 As Label
    Friend WithEvents Label65 As Label
    Friend WithEvents TextBox38 As TextBox
    Friend WithEvents Label67 As Label
    Friend WithEvents ComboBox16 As ComboBox
    Friend WithEvents Label68 As Label
    Friend WithEvents Label78 As Label
    Friend WithEvents Label77 As Label
    Friend WithEvents TextBox40 As TextBox
    Friend WithEvents TextBox39 As TextBox
    Friend WithEvents Panel8 As Panel
    Friend WithEvents ComboBox22 As ComboBox
    Friend WithEvents Label76 As Label
    Friend WithEvents ComboBox20 As ComboBox
    Friend WithEvents Label74 As Label
    Friend WithEvents Label73 As Label
    Friend WithEvents Button11 As Button
    Friend WithEvents Button12 As Button
    Friend WithEvents Label72 As Label
    Friend WithEvents Button7 As Button
    Friend WithEvents TextBox37 As TextBox
    Friend WithEvents Button6 As Button
    Friend WithEvents Button8 As Button
End Class
