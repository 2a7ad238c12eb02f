Partial Class FormParteDiario
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Panel70 = New System.Windows.Forms.Panel()
        Me.Button50 = New System.Windows.Forms.Button()
        Me.Panel71 = New System.Windows.Forms.Panel()
        Me.Button51 = New System.Windows.Forms.Button()
        Me.Panel72 = New System.Windows.Forms.Panel()
        Me.Button52 = New System.Windows.Forms.Button()
        Me.Panel56 = New System.Windows.Forms.Panel()
        Me.Button67 = New System.Windows.Forms.Button()
        Me.Panel36 = New System.Windows.Forms.Panel()
        Me.Button63 = New System.Windows.Forms.Button()
        Me.Panel35 = New System.Windows.Forms.Panel()
        Me.Button86 = New System.Windows.Forms.Button()
        Me.Panel37 = New System.Windows.Forms.Panel()
        Me.Button79 = New System.Windows.Forms.Button()
        Me.Panel38 = New System.Windows.Forms.Panel()
        Me.ComboBox8 = New System.Windows.Forms.ComboBox()
        Me.Button89 = New System.Windows.Forms.Button()
        Me.Panel49 = New System.Windows.Forms.Panel()
        Me.Button77 = New System.Windows.Forms.Button()
        Me.Panel41 = New System.Windows.Forms.Panel()
        Me.Button80 = New System.Windows.Forms.Button()
        Me.Panel42 = New System.Windows.Forms.Panel()
        Me.Button85 = New System.Windows.Forms.Button()
        Me.Panel62 = New System.Windows.Forms.Panel()
        Me.Button83 = New System.Windows.Forms.Button()
        Me.Panel61 = New System.Windows.Forms.Panel()
        Me.Button81 = New System.Windows.Forms.Button()
        Me.Panel63 = New System.Windows.Forms.Panel()
        Me.Button84 = New System.Windows.Forms.Button()
        Me.Panel50 = New System.Windows.Forms.Panel()
        Me.Button78 = New System.Windows.Forms.Button()
        Me.Panel51 = New System.Windows.Forms.Panel()
        Me.Button76 = New System.Windows.Forms.Button()
        Me.Panel43 = New System.Windows.Forms.Panel()
        Me.Button65 = New System.Windows.Forms.Button()
        Me.Panel52 = New System.Windows.Forms.Panel()
        Me.Button53 = New System.Windows.Forms.Button()
        Me.TextBox101 = New System.Windows.Forms.TextBox()
        Me.Panel53 = New System.Windows.Forms.Panel()
        Me.Button74 = New System.Windows.Forms.Button()
        Me.Panel45 = New System.Windows.Forms.Panel()
        Me.Button82 = New System.Windows.Forms.Button()
        Me.Panel54 = New System.Windows.Forms.Panel()
        Me.Button75 = New System.Windows.Forms.Button()
        Me.Panel55 = New System.Windows.Forms.Panel()
        Me.Button73 = New System.Windows.Forms.Button()
        Me.Panel47 = New System.Windows.Forms.Panel()
        Me.Button64 = New System.Windows.Forms.Button()
        Me.Panel48 = New System.Windows.Forms.Panel()
        Me.TextBox95 = New System.Windows.Forms.TextBox()
        Me.Panel46 = New System.Windows.Forms.Panel()
        Me.ComboBox9 = New System.Windows.Forms.ComboBox()
        Me.Button90 = New System.Windows.Forms.Button()
        Me.Panel57 = New System.Windows.Forms.Panel()
        Me.Button70 = New System.Windows.Forms.Button()
        Me.Panel58 = New System.Windows.Forms.Panel()
        Me.Button71 = New System.Windows.Forms.Button()
        Me.Panel59 = New System.Windows.Forms.Panel()
        Me.Button69 = New System.Windows.Forms.Button()
        Me.Panel39 = New System.Windows.Forms.Panel()
        Me.DateTimePicker6 = New System.Windows.Forms.DateTimePicker()
        Me.Panel60 = New System.Windows.Forms.Panel()
        Me.Button68 = New System.Windows.Forms.Button()
        Me.Panel40 = New System.Windows.Forms.Panel()
        Me.TextBox94 = New System.Windows.Forms.TextBox()
        Me.Panel34 = New System.Windows.Forms.Panel()
        Me.Button62 = New System.Windows.Forms.Button()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Button57 = New System.Windows.Forms.Button()
        Me.Panel64 = New System.Windows.Forms.Panel()
        Me.Button66 = New System.Windows.Forms.Button()
        Me.DataGridView10 = New System.Windows.Forms.DataGridView()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.Button49 = New System.Windows.Forms.Button()
        Me.Panel74 = New System.Windows.Forms.Panel()
        Me.ComboBox15 = New System.Windows.Forms.ComboBox()
        Me.Panel75 = New System.Windows.Forms.Panel()
        Me.Button55 = New System.Windows.Forms.Button()
        Me.Panel76 = New System.Windows.Forms.Panel()
        Me.CheckBox25 = New System.Windows.Forms.CheckBox()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.Button48 = New System.Windows.Forms.Button()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.CheckBox23 = New System.Windows.Forms.CheckBox()
        Me.Panel29 = New System.Windows.Forms.Panel()
        Me.CheckBox20 = New System.Windows.Forms.CheckBox()
        Me.Panel30 = New System.Windows.Forms.Panel()
        Me.TextBox109 = New System.Windows.Forms.TextBox()
        Me.Panel22 = New System.Windows.Forms.Panel()
        Me.TextBox108 = New System.Windows.Forms.TextBox()
        Me.Panel31 = New System.Windows.Forms.Panel()
        Me.CheckBox19 = New System.Windows.Forms.CheckBox()
        Me.Panel32 = New System.Windows.Forms.Panel()
        Me.ComboBox11 = New System.Windows.Forms.ComboBox()
        Me.Panel18 = New System.Windows.Forms.Panel()
        Me.TextBox99 = New System.Windows.Forms.TextBox()
        Me.Panel33 = New System.Windows.Forms.Panel()
        Me.Button61 = New System.Windows.Forms.Button()
        Me.Panel23 = New System.Windows.Forms.Panel()
        Me.TextBox100 = New System.Windows.Forms.TextBox()
        Me.Panel14 = New System.Windows.Forms.Panel()
        Me.CheckBox15 = New System.Windows.Forms.CheckBox()
        Me.Panel26 = New System.Windows.Forms.Panel()
        Me.CheckBox17 = New System.Windows.Forms.CheckBox()
        Me.Panel27 = New System.Windows.Forms.Panel()
        Me.CheckBox22 = New System.Windows.Forms.CheckBox()
        Me.Panel15 = New System.Windows.Forms.Panel()
        Me.TextBox97 = New System.Windows.Forms.TextBox()
        Me.Panel24 = New System.Windows.Forms.Panel()
        Me.CheckBox18 = New System.Windows.Forms.CheckBox()
        Me.Panel21 = New System.Windows.Forms.Panel()
        Me.Button59 = New System.Windows.Forms.Button()
        Me.Panel25 = New System.Windows.Forms.Panel()
        Me.TextBox112 = New System.Windows.Forms.TextBox()
        Me.Panel20 = New System.Windows.Forms.Panel()
        Me.ComboBox10 = New System.Windows.Forms.ComboBox()
        Me.Panel19 = New System.Windows.Forms.Panel()
        Me.CheckBox16 = New System.Windows.Forms.CheckBox()
        Me.Panel28 = New System.Windows.Forms.Panel()
        Me.TextBox98 = New System.Windows.Forms.TextBox()
        Me.Panel16 = New System.Windows.Forms.Panel()
        Me.CheckBox21 = New System.Windows.Forms.CheckBox()
        Me.Panel17 = New System.Windows.Forms.Panel()
        Me.TextBox111 = New System.Windows.Forms.TextBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        CType(Me.DataGridView10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel70.SuspendLayout()
        Me.Panel71.SuspendLayout()
        Me.Panel72.SuspendLayout()
        Me.Panel56.SuspendLayout()
        Me.Panel36.SuspendLayout()
        Me.Panel35.SuspendLayout()
        Me.Panel37.SuspendLayout()
        Me.Panel38.SuspendLayout()
        Me.Panel49.SuspendLayout()
        Me.Panel41.SuspendLayout()
        Me.Panel42.SuspendLayout()
        Me.Panel62.SuspendLayout()
        Me.Panel61.SuspendLayout()
        Me.Panel63.SuspendLayout()
        Me.Panel50.SuspendLayout()
        Me.Panel51.SuspendLayout()
        Me.Panel43.SuspendLayout()
        Me.Panel52.SuspendLayout()
        Me.Panel53.SuspendLayout()
        Me.Panel45.SuspendLayout()
        Me.Panel54.SuspendLayout()
        Me.Panel55.SuspendLayout()
        Me.Panel47.SuspendLayout()
        Me.Panel48.SuspendLayout()
        Me.Panel46.SuspendLayout()
        Me.Panel57.SuspendLayout()
        Me.Panel58.SuspendLayout()
        Me.Panel59.SuspendLayout()
        Me.Panel39.SuspendLayout()
        Me.Panel60.SuspendLayout()
        Me.Panel40.SuspendLayout()
        Me.Panel34.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel64.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.Panel74.SuspendLayout()
        Me.Panel75.SuspendLayout()
        Me.Panel76.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel29.SuspendLayout()
        Me.Panel30.SuspendLayout()
        Me.Panel22.SuspendLayout()
        Me.Panel31.SuspendLayout()
        Me.Panel32.SuspendLayout()
        Me.Panel18.SuspendLayout()
        Me.Panel33.SuspendLayout()
        Me.Panel23.SuspendLayout()
        Me.Panel14.SuspendLayout()
        Me.Panel26.SuspendLayout()
        Me.Panel27.SuspendLayout()
        Me.Panel15.SuspendLayout()
        Me.Panel24.SuspendLayout()
        Me.Panel21.SuspendLayout()
        Me.Panel25.SuspendLayout()
        Me.Panel20.SuspendLayout()
        Me.Panel19.SuspendLayout()
        Me.Panel28.SuspendLayout()
        Me.Panel16.SuspendLayout()
        Me.Panel17.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel39)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel40)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel48)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel64)
        Me.SplitContainer1.Panel1.Controls.Add(Me.TextBox101)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel49)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel50)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel51)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel63)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel56)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel70)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel35)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel38)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Button89)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel37)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel46)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Button90)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel45)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel41)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel61)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel9)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel43)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel54)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel60)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel59)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel57)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel55)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel58)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel53)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel71)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel72)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel36)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel42)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel62)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel52)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel47)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel34)
        Me.SplitContainer1.Panel1.Controls.Add(Me.TextBox1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer3)
        Me.SplitContainer1.Panel2.Controls.Add(Me.DataGridView10)
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Location = New System.Drawing.Point(8, 8)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer1.Size = New System.Drawing.Size(1360, 700)
        Me.SplitContainer1.SplitterDistance = 100
        Me.SplitContainer1.TabIndex = 0
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'Panel70
        '
        Me.Panel70.Controls.Add(Me.Button50)
        Me.Panel70.Location = New System.Drawing.Point(1250, 4)
        Me.Panel70.Name = "Panel70"
        Me.Panel70.Size = New System.Drawing.Size(79, 27)
        Me.Panel70.TabIndex = 10
        '
        'Button50
        '
        Me.Button50.Location = New System.Drawing.Point(2, 2)
        Me.Button50.Name = "Button50"
        Me.Button50.Size = New System.Drawing.Size(75, 23)
        Me.Button50.TabIndex = 0
        Me.Button50.Text = "Cerrar"
        Me.Button50.UseVisualStyleBackColor = True
        '
        'Panel71
        '
        Me.Panel71.Controls.Add(Me.Button51)
        Me.Panel71.Location = New System.Drawing.Point(879, 70)
        Me.Panel71.Name = "Panel71"
        Me.Panel71.Size = New System.Drawing.Size(79, 27)
        Me.Panel71.TabIndex = 30
        Me.Panel71.Visible = False
        '
        'Button51
        '
        Me.Button51.Location = New System.Drawing.Point(2, 2)
        Me.Button51.Name = "Button51"
        Me.Button51.Size = New System.Drawing.Size(75, 23)
        Me.Button51.TabIndex = 0
        Me.Button51.Text = "Button51"
        Me.Button51.UseVisualStyleBackColor = True
        '
        'Panel72
        '
        Me.Panel72.Controls.Add(Me.Button52)
        Me.Panel72.Location = New System.Drawing.Point(964, 70)
        Me.Panel72.Name = "Panel72"
        Me.Panel72.Size = New System.Drawing.Size(79, 27)
        Me.Panel72.TabIndex = 31
        Me.Panel72.Visible = False
        '
        'Button52
        '
        Me.Button52.Location = New System.Drawing.Point(2, 2)
        Me.Button52.Name = "Button52"
        Me.Button52.Size = New System.Drawing.Size(75, 23)
        Me.Button52.TabIndex = 0
        Me.Button52.Text = "Button52"
        Me.Button52.UseVisualStyleBackColor = True
        '
        'Panel56
        '
        Me.Panel56.Controls.Add(Me.Button67)
        Me.Panel56.Location = New System.Drawing.Point(1165, 4)
        Me.Panel56.Name = "Panel56"
        Me.Panel56.Size = New System.Drawing.Size(79, 27)
        Me.Panel56.TabIndex = 9
        '
        'Button67
        '
        Me.Button67.Location = New System.Drawing.Point(2, 2)
        Me.Button67.Name = "Button67"
        Me.Button67.Size = New System.Drawing.Size(75, 23)
        Me.Button67.TabIndex = 0
        Me.Button67.Text = "Cybenor"
        Me.Button67.UseVisualStyleBackColor = True
        Me.Button67.BackColor = System.Drawing.Color.SkyBlue
        '
        'Panel36
        '
        Me.Panel36.Controls.Add(Me.Button63)
        Me.Panel36.Location = New System.Drawing.Point(1049, 70)
        Me.Panel36.Name = "Panel36"
        Me.Panel36.Size = New System.Drawing.Size(79, 27)
        Me.Panel36.TabIndex = 32
        Me.Panel36.Visible = False
        '
        'Button63
        '
        Me.Button63.Location = New System.Drawing.Point(2, 2)
        Me.Button63.Name = "Button63"
        Me.Button63.Size = New System.Drawing.Size(75, 23)
        Me.Button63.TabIndex = 0
        Me.Button63.Text = "Button63"
        Me.Button63.UseVisualStyleBackColor = True
        '
        'Panel35
        '
        Me.Panel35.Controls.Add(Me.Button86)
        Me.Panel35.Location = New System.Drawing.Point(234, 37)
        Me.Panel35.Name = "Panel35"
        Me.Panel35.Size = New System.Drawing.Size(74, 27)
        Me.Panel35.TabIndex = 12
        '
        'Button86
        '
        Me.Button86.Location = New System.Drawing.Point(2, 2)
        Me.Button86.Name = "Button86"
        Me.Button86.Size = New System.Drawing.Size(70, 23)
        Me.Button86.TabIndex = 0
        Me.Button86.Text = "Fijar"
        Me.Button86.UseVisualStyleBackColor = True
        Me.Button86.BackColor = System.Drawing.Color.SkyBlue
        '
        'Panel37
        '
        Me.Panel37.Controls.Add(Me.Button79)
        Me.Panel37.Location = New System.Drawing.Point(580, 37)
        Me.Panel37.Name = "Panel37"
        Me.Panel37.Size = New System.Drawing.Size(134, 27)
        Me.Panel37.TabIndex = 15
        '
        'Button79
        '
        Me.Button79.Location = New System.Drawing.Point(2, 2)
        Me.Button79.Name = "Button79"
        Me.Button79.Size = New System.Drawing.Size(130, 23)
        Me.Button79.TabIndex = 0
        Me.Button79.Text = "Añadir subasunto"
        Me.Button79.UseVisualStyleBackColor = True
        '
        'Panel38
        '
        Me.Panel38.Controls.Add(Me.ComboBox8)
        Me.Panel38.Location = New System.Drawing.Point(314, 37)
        Me.Panel38.Name = "Panel38"
        Me.Panel38.Size = New System.Drawing.Size(184, 25)
        Me.Panel38.TabIndex = 13
        '
        'ComboBox8
        '
        Me.ComboBox8.FormattingEnabled = True
        Me.ComboBox8.Location = New System.Drawing.Point(2, 2)
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox8.Size = New System.Drawing.Size(180, 21)
        Me.ComboBox8.TabIndex = 0
        '
        'Button89
        '
        Me.Button89.Location = New System.Drawing.Point(504, 37)
        Me.Button89.Name = "Button89"
        Me.Button89.Size = New System.Drawing.Size(70, 23)
        Me.Button89.TabIndex = 14
        Me.Button89.Text = "Fijar"
        Me.Button89.UseVisualStyleBackColor = True
        Me.Button89.BackColor = System.Drawing.Color.SkyBlue
        '
        'Panel49
        '
        Me.Panel49.Controls.Add(Me.Button77)
        Me.Panel49.Location = New System.Drawing.Point(630, 4)
        Me.Panel49.Name = "Panel49"
        Me.Panel49.Size = New System.Drawing.Size(113, 27)
        Me.Panel49.TabIndex = 5
        '
        'Button77
        '
        Me.Button77.Location = New System.Drawing.Point(2, 2)
        Me.Button77.Name = "Button77"
        Me.Button77.Size = New System.Drawing.Size(109, 23)
        Me.Button77.TabIndex = 0
        Me.Button77.Text = "Guardar parte"
        Me.Button77.UseVisualStyleBackColor = True
        '
        'Panel41
        '
        Me.Panel41.Controls.Add(Me.Button80)
        Me.Panel41.Location = New System.Drawing.Point(1057, 37)
        Me.Panel41.Name = "Panel41"
        Me.Panel41.Size = New System.Drawing.Size(127, 27)
        Me.Panel41.TabIndex = 19
        '
        'Button80
        '
        Me.Button80.Location = New System.Drawing.Point(2, 2)
        Me.Button80.Name = "Button80"
        Me.Button80.Size = New System.Drawing.Size(123, 23)
        Me.Button80.TabIndex = 0
        Me.Button80.Text = "Borrar columnas"
        Me.Button80.UseVisualStyleBackColor = True
        '
        'Panel42
        '
        Me.Panel42.Controls.Add(Me.Button85)
        Me.Panel42.Location = New System.Drawing.Point(1134, 70)
        Me.Panel42.Name = "Panel42"
        Me.Panel42.Size = New System.Drawing.Size(79, 27)
        Me.Panel42.TabIndex = 33
        Me.Panel42.Visible = False
        '
        'Button85
        '
        Me.Button85.Location = New System.Drawing.Point(2, 2)
        Me.Button85.Name = "Button85"
        Me.Button85.Size = New System.Drawing.Size(75, 23)
        Me.Button85.TabIndex = 0
        Me.Button85.Text = "Button85"
        Me.Button85.UseVisualStyleBackColor = True
        '
        'Panel62
        '
        Me.Panel62.Controls.Add(Me.Button83)
        Me.Panel62.Location = New System.Drawing.Point(1219, 70)
        Me.Panel62.Name = "Panel62"
        Me.Panel62.Size = New System.Drawing.Size(79, 27)
        Me.Panel62.TabIndex = 34
        Me.Panel62.Visible = False
        '
        'Button83
        '
        Me.Button83.Location = New System.Drawing.Point(2, 2)
        Me.Button83.Name = "Button83"
        Me.Button83.Size = New System.Drawing.Size(75, 23)
        Me.Button83.TabIndex = 0
        Me.Button83.Text = "Button83"
        Me.Button83.UseVisualStyleBackColor = True
        '
        'Panel61
        '
        Me.Panel61.Controls.Add(Me.Button81)
        Me.Panel61.Location = New System.Drawing.Point(1190, 37)
        Me.Panel61.Name = "Panel61"
        Me.Panel61.Size = New System.Drawing.Size(134, 27)
        Me.Panel61.TabIndex = 20
        '
        'Button81
        '
        Me.Button81.Location = New System.Drawing.Point(2, 2)
        Me.Button81.Name = "Button81"
        Me.Button81.Size = New System.Drawing.Size(130, 23)
        Me.Button81.TabIndex = 0
        Me.Button81.Text = "Limpiar columnas"
        Me.Button81.UseVisualStyleBackColor = True
        '
        'Panel63
        '
        Me.Panel63.Controls.Add(Me.Button84)
        Me.Panel63.Location = New System.Drawing.Point(1025, 4)
        Me.Panel63.Name = "Panel63"
        Me.Panel63.Size = New System.Drawing.Size(134, 27)
        Me.Panel63.TabIndex = 8
        '
        'Button84
        '
        Me.Button84.Location = New System.Drawing.Point(2, 2)
        Me.Button84.Name = "Button84"
        Me.Button84.Size = New System.Drawing.Size(130, 23)
        Me.Button84.TabIndex = 0
        Me.Button84.Text = "Exportar a Excel"
        Me.Button84.UseVisualStyleBackColor = True
        '
        'Panel50
        '
        Me.Panel50.Controls.Add(Me.Button78)
        Me.Panel50.Location = New System.Drawing.Point(749, 4)
        Me.Panel50.Name = "Panel50"
        Me.Panel50.Size = New System.Drawing.Size(144, 27)
        Me.Panel50.TabIndex = 6
        '
        'Button78
        '
        Me.Button78.Location = New System.Drawing.Point(2, 2)
        Me.Button78.Name = "Button78"
        Me.Button78.Size = New System.Drawing.Size(140, 23)
        Me.Button78.TabIndex = 0
        Me.Button78.Text = "Guardar y conformar"
        Me.Button78.UseVisualStyleBackColor = True
        '
        'Panel51
        '
        Me.Panel51.Controls.Add(Me.Button76)
        Me.Panel51.Location = New System.Drawing.Point(899, 4)
        Me.Panel51.Name = "Panel51"
        Me.Panel51.Size = New System.Drawing.Size(120, 27)
        Me.Panel51.TabIndex = 7
        '
        'Button76
        '
        Me.Button76.Location = New System.Drawing.Point(2, 2)
        Me.Button76.Name = "Button76"
        Me.Button76.Size = New System.Drawing.Size(116, 23)
        Me.Button76.TabIndex = 0
        Me.Button76.Text = "Duplicar parte"
        Me.Button76.UseVisualStyleBackColor = True
        '
        'Panel43
        '
        Me.Panel43.Controls.Add(Me.Button65)
        Me.Panel43.Location = New System.Drawing.Point(144, 70)
        Me.Panel43.Name = "Panel43"
        Me.Panel43.Size = New System.Drawing.Size(134, 27)
        Me.Panel43.TabIndex = 22
        '
        'Button65
        '
        Me.Button65.Location = New System.Drawing.Point(2, 2)
        Me.Button65.Name = "Button65"
        Me.Button65.Size = New System.Drawing.Size(130, 23)
        Me.Button65.TabIndex = 0
        Me.Button65.Text = "Varios empleados"
        Me.Button65.UseVisualStyleBackColor = True
        Me.Button65.BackColor = System.Drawing.Color.SkyBlue
        '
        'Panel52
        '
        Me.Panel52.Controls.Add(Me.Button53)
        Me.Panel52.Location = New System.Drawing.Point(1304, 70)
        Me.Panel52.Name = "Panel52"
        Me.Panel52.Size = New System.Drawing.Size(79, 27)
        Me.Panel52.TabIndex = 35
        Me.Panel52.Visible = False
        '
        'Button53
        '
        Me.Button53.Location = New System.Drawing.Point(2, 2)
        Me.Button53.Name = "Button53"
        Me.Button53.Size = New System.Drawing.Size(75, 23)
        Me.Button53.TabIndex = 0
        Me.Button53.Text = "Button53"
        Me.Button53.UseVisualStyleBackColor = True
        '
        'TextBox101
        '
        Me.TextBox101.Location = New System.Drawing.Point(564, 4)
        Me.TextBox101.Name = "TextBox101"
        Me.TextBox101.Size = New System.Drawing.Size(60, 20)
        Me.TextBox101.TabIndex = 4
        Me.TextBox101.ReadOnly = True
        '
        'Panel53
        '
        Me.Panel53.Controls.Add(Me.Button74)
        Me.Panel53.Location = New System.Drawing.Point(794, 70)
        Me.Panel53.Name = "Panel53"
        Me.Panel53.Size = New System.Drawing.Size(79, 27)
        Me.Panel53.TabIndex = 29
        '
        'Button74
        '
        Me.Button74.Location = New System.Drawing.Point(2, 2)
        Me.Button74.Name = "Button74"
        Me.Button74.Size = New System.Drawing.Size(75, 23)
        Me.Button74.TabIndex = 0
        Me.Button74.Text = "Taller"
        Me.Button74.UseVisualStyleBackColor = True
        Me.Button74.BackColor = System.Drawing.Color.SkyBlue
        '
        'Panel45
        '
        Me.Panel45.Controls.Add(Me.Button82)
        Me.Panel45.Location = New System.Drawing.Point(966, 37)
        Me.Panel45.Name = "Panel45"
        Me.Panel45.Size = New System.Drawing.Size(85, 27)
        Me.Panel45.TabIndex = 18
        '
        'Button82
        '
        Me.Button82.Location = New System.Drawing.Point(2, 2)
        Me.Button82.Name = "Button82"
        Me.Button82.Size = New System.Drawing.Size(81, 23)
        Me.Button82.TabIndex = 0
        Me.Button82.Text = "Añadir OT"
        Me.Button82.UseVisualStyleBackColor = True
        '
        'Panel54
        '
        Me.Panel54.Controls.Add(Me.Button75)
        Me.Panel54.Location = New System.Drawing.Point(284, 70)
        Me.Panel54.Name = "Panel54"
        Me.Panel54.Size = New System.Drawing.Size(79, 27)
        Me.Panel54.TabIndex = 23
        '
        'Button75
        '
        Me.Button75.Location = New System.Drawing.Point(2, 2)
        Me.Button75.Name = "Button75"
        Me.Button75.Size = New System.Drawing.Size(75, 23)
        Me.Button75.TabIndex = 0
        Me.Button75.Text = "Normal"
        Me.Button75.UseVisualStyleBackColor = True
        Me.Button75.BackColor = System.Drawing.Color.SkyBlue
        '
        'Panel55
        '
        Me.Panel55.Controls.Add(Me.Button73)
        Me.Panel55.Location = New System.Drawing.Point(624, 70)
        Me.Panel55.Name = "Panel55"
        Me.Panel55.Size = New System.Drawing.Size(79, 27)
        Me.Panel55.TabIndex = 27
        '
        'Button73
        '
        Me.Button73.Location = New System.Drawing.Point(2, 2)
        Me.Button73.Name = "Button73"
        Me.Button73.Size = New System.Drawing.Size(75, 23)
        Me.Button73.TabIndex = 0
        Me.Button73.Text = "Festiva"
        Me.Button73.UseVisualStyleBackColor = True
        Me.Button73.BackColor = System.Drawing.Color.SkyBlue
        '
        'Panel47
        '
        Me.Panel47.Controls.Add(Me.Button64)
        Me.Panel47.Location = New System.Drawing.Point(1389, 70)
        Me.Panel47.Name = "Panel47"
        Me.Panel47.Size = New System.Drawing.Size(79, 27)
        Me.Panel47.TabIndex = 36
        Me.Panel47.Visible = False
        '
        'Button64
        '
        Me.Button64.Location = New System.Drawing.Point(2, 2)
        Me.Button64.Name = "Button64"
        Me.Button64.Size = New System.Drawing.Size(75, 23)
        Me.Button64.TabIndex = 0
        Me.Button64.Text = "Button64"
        Me.Button64.UseVisualStyleBackColor = True
        '
        'Panel48
        '
        Me.Panel48.Controls.Add(Me.TextBox95)
        Me.Panel48.Location = New System.Drawing.Point(184, 4)
        Me.Panel48.Name = "Panel48"
        Me.Panel48.Size = New System.Drawing.Size(224, 24)
        Me.Panel48.TabIndex = 2
        '
        'TextBox95
        '
        Me.TextBox95.Location = New System.Drawing.Point(2, 2)
        Me.TextBox95.Name = "TextBox95"
        Me.TextBox95.Size = New System.Drawing.Size(220, 20)
        Me.TextBox95.TabIndex = 0
        Me.TextBox95.ReadOnly = True
        '
        'Panel46
        '
        Me.Panel46.Controls.Add(Me.ComboBox9)
        Me.Panel46.Location = New System.Drawing.Point(720, 37)
        Me.Panel46.Name = "Panel46"
        Me.Panel46.Size = New System.Drawing.Size(164, 25)
        Me.Panel46.TabIndex = 16
        '
        'ComboBox9
        '
        Me.ComboBox9.FormattingEnabled = True
        Me.ComboBox9.Location = New System.Drawing.Point(2, 2)
        Me.ComboBox9.Name = "ComboBox9"
        Me.ComboBox9.Size = New System.Drawing.Size(160, 21)
        Me.ComboBox9.TabIndex = 0
        '
        'Button90
        '
        Me.Button90.Location = New System.Drawing.Point(890, 37)
        Me.Button90.Name = "Button90"
        Me.Button90.Size = New System.Drawing.Size(70, 23)
        Me.Button90.TabIndex = 17
        Me.Button90.Text = "Fijar"
        Me.Button90.UseVisualStyleBackColor = True
        Me.Button90.BackColor = System.Drawing.Color.SkyBlue
        '
        'Panel57
        '
        Me.Panel57.Controls.Add(Me.Button70)
        Me.Panel57.Location = New System.Drawing.Point(539, 70)
        Me.Panel57.Name = "Panel57"
        Me.Panel57.Size = New System.Drawing.Size(79, 27)
        Me.Panel57.TabIndex = 26
        '
        'Button70
        '
        Me.Button70.Location = New System.Drawing.Point(2, 2)
        Me.Button70.Name = "Button70"
        Me.Button70.Size = New System.Drawing.Size(75, 23)
        Me.Button70.TabIndex = 0
        Me.Button70.Text = "Admón."
        Me.Button70.UseVisualStyleBackColor = True
        Me.Button70.BackColor = System.Drawing.Color.SkyBlue
        '
        'Panel58
        '
        Me.Panel58.Controls.Add(Me.Button71)
        Me.Panel58.Location = New System.Drawing.Point(709, 70)
        Me.Panel58.Name = "Panel58"
        Me.Panel58.Size = New System.Drawing.Size(79, 27)
        Me.Panel58.TabIndex = 28
        '
        'Button71
        '
        Me.Button71.Location = New System.Drawing.Point(2, 2)
        Me.Button71.Name = "Button71"
        Me.Button71.Size = New System.Drawing.Size(75, 23)
        Me.Button71.TabIndex = 0
        Me.Button71.Text = "Retén"
        Me.Button71.UseVisualStyleBackColor = True
        Me.Button71.BackColor = System.Drawing.Color.SkyBlue
        '
        'Panel59
        '
        Me.Panel59.Controls.Add(Me.Button69)
        Me.Panel59.Location = New System.Drawing.Point(454, 70)
        Me.Panel59.Name = "Panel59"
        Me.Panel59.Size = New System.Drawing.Size(79, 27)
        Me.Panel59.TabIndex = 25
        '
        'Button69
        '
        Me.Button69.Location = New System.Drawing.Point(2, 2)
        Me.Button69.Name = "Button69"
        Me.Button69.Size = New System.Drawing.Size(75, 23)
        Me.Button69.TabIndex = 0
        Me.Button69.Text = "Nocturna"
        Me.Button69.UseVisualStyleBackColor = True
        Me.Button69.BackColor = System.Drawing.Color.SkyBlue
        '
        'Panel39
        '
        Me.Panel39.Controls.Add(Me.DateTimePicker6)
        Me.Panel39.Location = New System.Drawing.Point(4, 4)
        Me.Panel39.Name = "Panel39"
        Me.Panel39.Size = New System.Drawing.Size(104, 24)
        Me.Panel39.TabIndex = 0
        '
        'DateTimePicker6
        '
        Me.DateTimePicker6.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker6.Location = New System.Drawing.Point(2, 2)
        Me.DateTimePicker6.Name = "DateTimePicker6"
        Me.DateTimePicker6.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker6.TabIndex = 0
        '
        'Panel60
        '
        Me.Panel60.Controls.Add(Me.Button68)
        Me.Panel60.Location = New System.Drawing.Point(369, 70)
        Me.Panel60.Name = "Panel60"
        Me.Panel60.Size = New System.Drawing.Size(79, 27)
        Me.Panel60.TabIndex = 24
        '
        'Button68
        '
        Me.Button68.Location = New System.Drawing.Point(2, 2)
        Me.Button68.Name = "Button68"
        Me.Button68.Size = New System.Drawing.Size(75, 23)
        Me.Button68.TabIndex = 0
        Me.Button68.Text = "Extra"
        Me.Button68.UseVisualStyleBackColor = True
        Me.Button68.BackColor = System.Drawing.Color.SkyBlue
        '
        'Panel40
        '
        Me.Panel40.Controls.Add(Me.TextBox94)
        Me.Panel40.Location = New System.Drawing.Point(114, 4)
        Me.Panel40.Name = "Panel40"
        Me.Panel40.Size = New System.Drawing.Size(64, 24)
        Me.Panel40.TabIndex = 1
        '
        'TextBox94
        '
        Me.TextBox94.Location = New System.Drawing.Point(2, 2)
        Me.TextBox94.Name = "TextBox94"
        Me.TextBox94.Size = New System.Drawing.Size(60, 20)
        Me.TextBox94.TabIndex = 0
        Me.TextBox94.ReadOnly = True
        '
        'Panel34
        '
        Me.Panel34.Controls.Add(Me.Button62)
        Me.Panel34.Location = New System.Drawing.Point(1474, 70)
        Me.Panel34.Name = "Panel34"
        Me.Panel34.Size = New System.Drawing.Size(79, 27)
        Me.Panel34.TabIndex = 37
        Me.Panel34.Visible = False
        '
        'Button62
        '
        Me.Button62.Location = New System.Drawing.Point(2, 2)
        Me.Button62.Name = "Button62"
        Me.Button62.Size = New System.Drawing.Size(75, 23)
        Me.Button62.TabIndex = 0
        Me.Button62.Text = "Button62"
        Me.Button62.UseVisualStyleBackColor = True
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.Button57)
        Me.Panel9.Location = New System.Drawing.Point(4, 70)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(134, 27)
        Me.Panel9.TabIndex = 21
        '
        'Button57
        '
        Me.Button57.Location = New System.Drawing.Point(2, 2)
        Me.Button57.Name = "Button57"
        Me.Button57.Size = New System.Drawing.Size(130, 23)
        Me.Button57.TabIndex = 0
        Me.Button57.Text = "Tipo Hora Único"
        Me.Button57.UseVisualStyleBackColor = True
        Me.Button57.BackColor = System.Drawing.Color.SkyBlue
        '
        'Panel64
        '
        Me.Panel64.Controls.Add(Me.Button66)
        Me.Panel64.Location = New System.Drawing.Point(414, 4)
        Me.Panel64.Name = "Panel64"
        Me.Panel64.Size = New System.Drawing.Size(144, 27)
        Me.Panel64.TabIndex = 3
        '
        'Button66
        '
        Me.Button66.Location = New System.Drawing.Point(2, 2)
        Me.Button66.Name = "Button66"
        Me.Button66.Size = New System.Drawing.Size(140, 23)
        Me.Button66.TabIndex = 0
        Me.Button66.Text = "Cambiar responsable"
        Me.Button66.UseVisualStyleBackColor = True
        '
        'DataGridView10
        '
        Me.DataGridView10.Location = New System.Drawing.Point(4, 4)
        Me.DataGridView10.Name = "DataGridView10"
        Me.DataGridView10.Size = New System.Drawing.Size(820, 560)
        Me.DataGridView10.TabIndex = 0
        Me.DataGridView10.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.Panel11)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Button49)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel10)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel15)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel14)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel18)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel19)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel23)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel26)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel22)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel24)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel30)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel31)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel28)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel29)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel25)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel16)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel17)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel21)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel20)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel27)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel33)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel32)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel76)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel75)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel74)
        Me.SplitContainer2.Location = New System.Drawing.Point(830, 4)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer2.Size = New System.Drawing.Size(460, 560)
        Me.SplitContainer2.SplitterDistance = 40
        Me.SplitContainer2.TabIndex = 1
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Right
        Me.SplitContainer2.Visible = False
        Me.SplitContainer2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer2.BackColor = System.Drawing.Color.LightYellow
        '
        'Button49
        '
        Me.Button49.Location = New System.Drawing.Point(89, 4)
        Me.Button49.Name = "Button49"
        Me.Button49.Size = New System.Drawing.Size(75, 23)
        Me.Button49.TabIndex = 1
        Me.Button49.Text = "Aplicar"
        Me.Button49.UseVisualStyleBackColor = True
        '
        'Panel74
        '
        Me.Panel74.Controls.Add(Me.ComboBox15)
        Me.Panel74.Location = New System.Drawing.Point(264, 310)
        Me.Panel74.Name = "Panel74"
        Me.Panel74.Size = New System.Drawing.Size(184, 25)
        Me.Panel74.TabIndex = 23
        '
        'ComboBox15
        '
        Me.ComboBox15.FormattingEnabled = True
        Me.ComboBox15.Location = New System.Drawing.Point(2, 2)
        Me.ComboBox15.Name = "ComboBox15"
        Me.ComboBox15.Size = New System.Drawing.Size(180, 21)
        Me.ComboBox15.TabIndex = 0
        '
        'Panel75
        '
        Me.Panel75.Controls.Add(Me.Button55)
        Me.Panel75.Location = New System.Drawing.Point(134, 310)
        Me.Panel75.Name = "Panel75"
        Me.Panel75.Size = New System.Drawing.Size(124, 27)
        Me.Panel75.TabIndex = 22
        '
        'Button55
        '
        Me.Button55.Location = New System.Drawing.Point(2, 2)
        Me.Button55.Name = "Button55"
        Me.Button55.Size = New System.Drawing.Size(120, 23)
        Me.Button55.TabIndex = 0
        Me.Button55.Text = "Tnp's"
        Me.Button55.UseVisualStyleBackColor = True
        Me.Button55.BackColor = System.Drawing.Color.GreenYellow
        '
        'Panel76
        '
        Me.Panel76.Controls.Add(Me.CheckBox25)
        Me.Panel76.Location = New System.Drawing.Point(4, 310)
        Me.Panel76.Name = "Panel76"
        Me.Panel76.Size = New System.Drawing.Size(124, 21)
        Me.Panel76.TabIndex = 21
        '
        'CheckBox25
        '
        Me.CheckBox25.Location = New System.Drawing.Point(2, 2)
        Me.CheckBox25.Name = "CheckBox25"
        Me.CheckBox25.Size = New System.Drawing.Size(120, 17)
        Me.CheckBox25.TabIndex = 0
        Me.CheckBox25.Text = "TNP"
        Me.CheckBox25.UseVisualStyleBackColor = True
        '
        'Panel11
        '
        Me.Panel11.Controls.Add(Me.Button48)
        Me.Panel11.Location = New System.Drawing.Point(4, 4)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(79, 27)
        Me.Panel11.TabIndex = 0
        '
        'Button48
        '
        Me.Button48.Location = New System.Drawing.Point(2, 2)
        Me.Button48.Name = "Button48"
        Me.Button48.Size = New System.Drawing.Size(75, 23)
        Me.Button48.TabIndex = 0
        Me.Button48.Text = "Cancelar"
        Me.Button48.UseVisualStyleBackColor = True
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.CheckBox23)
        Me.Panel10.Location = New System.Drawing.Point(4, 4)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(124, 21)
        Me.Panel10.TabIndex = 0
        '
        'CheckBox23
        '
        Me.CheckBox23.Location = New System.Drawing.Point(2, 2)
        Me.CheckBox23.Name = "CheckBox23"
        Me.CheckBox23.Size = New System.Drawing.Size(120, 17)
        Me.CheckBox23.TabIndex = 0
        Me.CheckBox23.Text = "Normales"
        Me.CheckBox23.UseVisualStyleBackColor = True
        '
        'Panel29
        '
        Me.Panel29.Controls.Add(Me.CheckBox20)
        Me.Panel29.Location = New System.Drawing.Point(4, 184)
        Me.Panel29.Name = "Panel29"
        Me.Panel29.Size = New System.Drawing.Size(124, 21)
        Me.Panel29.TabIndex = 12
        '
        'CheckBox20
        '
        Me.CheckBox20.Location = New System.Drawing.Point(2, 2)
        Me.CheckBox20.Name = "CheckBox20"
        Me.CheckBox20.Size = New System.Drawing.Size(120, 17)
        Me.CheckBox20.TabIndex = 0
        Me.CheckBox20.Text = "Taller"
        Me.CheckBox20.UseVisualStyleBackColor = True
        '
        'Panel30
        '
        Me.Panel30.Controls.Add(Me.TextBox109)
        Me.Panel30.Location = New System.Drawing.Point(134, 124)
        Me.Panel30.Name = "Panel30"
        Me.Panel30.Size = New System.Drawing.Size(64, 24)
        Me.Panel30.TabIndex = 9
        '
        'TextBox109
        '
        Me.TextBox109.Location = New System.Drawing.Point(2, 2)
        Me.TextBox109.Name = "TextBox109"
        Me.TextBox109.Size = New System.Drawing.Size(60, 20)
        Me.TextBox109.TabIndex = 0
        '
        'Panel22
        '
        Me.Panel22.Controls.Add(Me.TextBox108)
        Me.Panel22.Location = New System.Drawing.Point(134, 94)
        Me.Panel22.Name = "Panel22"
        Me.Panel22.Size = New System.Drawing.Size(64, 24)
        Me.Panel22.TabIndex = 7
        '
        'TextBox108
        '
        Me.TextBox108.Location = New System.Drawing.Point(2, 2)
        Me.TextBox108.Name = "TextBox108"
        Me.TextBox108.Size = New System.Drawing.Size(60, 20)
        Me.TextBox108.TabIndex = 0
        '
        'Panel31
        '
        Me.Panel31.Controls.Add(Me.CheckBox19)
        Me.Panel31.Location = New System.Drawing.Point(4, 154)
        Me.Panel31.Name = "Panel31"
        Me.Panel31.Size = New System.Drawing.Size(124, 21)
        Me.Panel31.TabIndex = 10
        '
        'CheckBox19
        '
        Me.CheckBox19.Location = New System.Drawing.Point(2, 2)
        Me.CheckBox19.Name = "CheckBox19"
        Me.CheckBox19.Size = New System.Drawing.Size(120, 17)
        Me.CheckBox19.TabIndex = 0
        Me.CheckBox19.Text = "Retén"
        Me.CheckBox19.UseVisualStyleBackColor = True
        '
        'Panel32
        '
        Me.Panel32.Controls.Add(Me.ComboBox11)
        Me.Panel32.Location = New System.Drawing.Point(264, 277)
        Me.Panel32.Name = "Panel32"
        Me.Panel32.Size = New System.Drawing.Size(184, 25)
        Me.Panel32.TabIndex = 20
        '
        'ComboBox11
        '
        Me.ComboBox11.FormattingEnabled = True
        Me.ComboBox11.Location = New System.Drawing.Point(2, 2)
        Me.ComboBox11.Name = "ComboBox11"
        Me.ComboBox11.Size = New System.Drawing.Size(180, 21)
        Me.ComboBox11.TabIndex = 0
        '
        'Panel18
        '
        Me.Panel18.Controls.Add(Me.TextBox99)
        Me.Panel18.Location = New System.Drawing.Point(134, 34)
        Me.Panel18.Name = "Panel18"
        Me.Panel18.Size = New System.Drawing.Size(64, 24)
        Me.Panel18.TabIndex = 3
        '
        'TextBox99
        '
        Me.TextBox99.Location = New System.Drawing.Point(2, 2)
        Me.TextBox99.Name = "TextBox99"
        Me.TextBox99.Size = New System.Drawing.Size(60, 20)
        Me.TextBox99.TabIndex = 0
        '
        'Panel33
        '
        Me.Panel33.Controls.Add(Me.Button61)
        Me.Panel33.Location = New System.Drawing.Point(134, 277)
        Me.Panel33.Name = "Panel33"
        Me.Panel33.Size = New System.Drawing.Size(124, 27)
        Me.Panel33.TabIndex = 19
        '
        'Button61
        '
        Me.Button61.Location = New System.Drawing.Point(2, 2)
        Me.Button61.Name = "Button61"
        Me.Button61.Size = New System.Drawing.Size(120, 23)
        Me.Button61.TabIndex = 0
        Me.Button61.Text = "Incidencia"
        Me.Button61.UseVisualStyleBackColor = True
        Me.Button61.BackColor = System.Drawing.Color.GreenYellow
        '
        'Panel23
        '
        Me.Panel23.Controls.Add(Me.TextBox100)
        Me.Panel23.Location = New System.Drawing.Point(134, 64)
        Me.Panel23.Name = "Panel23"
        Me.Panel23.Size = New System.Drawing.Size(64, 24)
        Me.Panel23.TabIndex = 5
        '
        'TextBox100
        '
        Me.TextBox100.Location = New System.Drawing.Point(2, 2)
        Me.TextBox100.Name = "TextBox100"
        Me.TextBox100.Size = New System.Drawing.Size(60, 20)
        Me.TextBox100.TabIndex = 0
        '
        'Panel14
        '
        Me.Panel14.Controls.Add(Me.CheckBox15)
        Me.Panel14.Location = New System.Drawing.Point(4, 34)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(124, 21)
        Me.Panel14.TabIndex = 2
        '
        'CheckBox15
        '
        Me.CheckBox15.Location = New System.Drawing.Point(2, 2)
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox15.Size = New System.Drawing.Size(120, 17)
        Me.CheckBox15.TabIndex = 0
        Me.CheckBox15.Text = "Extras"
        Me.CheckBox15.UseVisualStyleBackColor = True
        '
        'Panel26
        '
        Me.Panel26.Controls.Add(Me.CheckBox17)
        Me.Panel26.Location = New System.Drawing.Point(4, 94)
        Me.Panel26.Name = "Panel26"
        Me.Panel26.Size = New System.Drawing.Size(124, 21)
        Me.Panel26.TabIndex = 6
        '
        'CheckBox17
        '
        Me.CheckBox17.Location = New System.Drawing.Point(2, 2)
        Me.CheckBox17.Name = "CheckBox17"
        Me.CheckBox17.Size = New System.Drawing.Size(120, 17)
        Me.CheckBox17.TabIndex = 0
        Me.CheckBox17.Text = "Administración"
        Me.CheckBox17.UseVisualStyleBackColor = True
        '
        'Panel27
        '
        Me.Panel27.Controls.Add(Me.CheckBox22)
        Me.Panel27.Location = New System.Drawing.Point(4, 277)
        Me.Panel27.Name = "Panel27"
        Me.Panel27.Size = New System.Drawing.Size(124, 21)
        Me.Panel27.TabIndex = 18
        '
        'CheckBox22
        '
        Me.CheckBox22.Location = New System.Drawing.Point(2, 2)
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox22.Size = New System.Drawing.Size(120, 17)
        Me.CheckBox22.TabIndex = 0
        Me.CheckBox22.Text = "Incidencia"
        Me.CheckBox22.UseVisualStyleBackColor = True
        '
        'Panel15
        '
        Me.Panel15.Controls.Add(Me.TextBox97)
        Me.Panel15.Location = New System.Drawing.Point(134, 4)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Size = New System.Drawing.Size(64, 24)
        Me.Panel15.TabIndex = 1
        '
        'TextBox97
        '
        Me.TextBox97.Location = New System.Drawing.Point(2, 2)
        Me.TextBox97.Name = "TextBox97"
        Me.TextBox97.Size = New System.Drawing.Size(60, 20)
        Me.TextBox97.TabIndex = 0
        '
        'Panel24
        '
        Me.Panel24.Controls.Add(Me.CheckBox18)
        Me.Panel24.Location = New System.Drawing.Point(4, 124)
        Me.Panel24.Name = "Panel24"
        Me.Panel24.Size = New System.Drawing.Size(124, 21)
        Me.Panel24.TabIndex = 8
        '
        'CheckBox18
        '
        Me.CheckBox18.Location = New System.Drawing.Point(2, 2)
        Me.CheckBox18.Name = "CheckBox18"
        Me.CheckBox18.Size = New System.Drawing.Size(120, 17)
        Me.CheckBox18.TabIndex = 0
        Me.CheckBox18.Text = "Festivas"
        Me.CheckBox18.UseVisualStyleBackColor = True
        '
        'Panel21
        '
        Me.Panel21.Controls.Add(Me.Button59)
        Me.Panel21.Location = New System.Drawing.Point(4, 244)
        Me.Panel21.Name = "Panel21"
        Me.Panel21.Size = New System.Drawing.Size(124, 27)
        Me.Panel21.TabIndex = 16
        '
        'Button59
        '
        Me.Button59.Location = New System.Drawing.Point(2, 2)
        Me.Button59.Name = "Button59"
        Me.Button59.Size = New System.Drawing.Size(120, 23)
        Me.Button59.TabIndex = 0
        Me.Button59.Text = "Improductivas"
        Me.Button59.UseVisualStyleBackColor = True
        Me.Button59.BackColor = System.Drawing.Color.GreenYellow
        '
        'Panel25
        '
        Me.Panel25.Controls.Add(Me.TextBox112)
        Me.Panel25.Location = New System.Drawing.Point(134, 184)
        Me.Panel25.Name = "Panel25"
        Me.Panel25.Size = New System.Drawing.Size(64, 24)
        Me.Panel25.TabIndex = 13
        '
        'TextBox112
        '
        Me.TextBox112.Location = New System.Drawing.Point(2, 2)
        Me.TextBox112.Name = "TextBox112"
        Me.TextBox112.Size = New System.Drawing.Size(60, 20)
        Me.TextBox112.TabIndex = 0
        '
        'Panel20
        '
        Me.Panel20.Controls.Add(Me.ComboBox10)
        Me.Panel20.Location = New System.Drawing.Point(134, 244)
        Me.Panel20.Name = "Panel20"
        Me.Panel20.Size = New System.Drawing.Size(184, 25)
        Me.Panel20.TabIndex = 17
        '
        'ComboBox10
        '
        Me.ComboBox10.FormattingEnabled = True
        Me.ComboBox10.Location = New System.Drawing.Point(2, 2)
        Me.ComboBox10.Name = "ComboBox10"
        Me.ComboBox10.Size = New System.Drawing.Size(180, 21)
        Me.ComboBox10.TabIndex = 0
        '
        'Panel19
        '
        Me.Panel19.Controls.Add(Me.CheckBox16)
        Me.Panel19.Location = New System.Drawing.Point(4, 64)
        Me.Panel19.Name = "Panel19"
        Me.Panel19.Size = New System.Drawing.Size(124, 21)
        Me.Panel19.TabIndex = 4
        '
        'CheckBox16
        '
        Me.CheckBox16.Location = New System.Drawing.Point(2, 2)
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox16.Size = New System.Drawing.Size(120, 17)
        Me.CheckBox16.TabIndex = 0
        Me.CheckBox16.Text = "Nocturnas"
        Me.CheckBox16.UseVisualStyleBackColor = True
        '
        'Panel28
        '
        Me.Panel28.Controls.Add(Me.TextBox98)
        Me.Panel28.Location = New System.Drawing.Point(134, 154)
        Me.Panel28.Name = "Panel28"
        Me.Panel28.Size = New System.Drawing.Size(64, 24)
        Me.Panel28.TabIndex = 11
        '
        'TextBox98
        '
        Me.TextBox98.Location = New System.Drawing.Point(2, 2)
        Me.TextBox98.Name = "TextBox98"
        Me.TextBox98.Size = New System.Drawing.Size(60, 20)
        Me.TextBox98.TabIndex = 0
        '
        'Panel16
        '
        Me.Panel16.Controls.Add(Me.CheckBox21)
        Me.Panel16.Location = New System.Drawing.Point(4, 214)
        Me.Panel16.Name = "Panel16"
        Me.Panel16.Size = New System.Drawing.Size(124, 21)
        Me.Panel16.TabIndex = 14
        '
        'CheckBox21
        '
        Me.CheckBox21.Location = New System.Drawing.Point(2, 2)
        Me.CheckBox21.Name = "CheckBox21"
        Me.CheckBox21.Size = New System.Drawing.Size(120, 17)
        Me.CheckBox21.TabIndex = 0
        Me.CheckBox21.Text = "Improductivas"
        Me.CheckBox21.UseVisualStyleBackColor = True
        '
        'Panel17
        '
        Me.Panel17.Controls.Add(Me.TextBox111)
        Me.Panel17.Location = New System.Drawing.Point(134, 214)
        Me.Panel17.Name = "Panel17"
        Me.Panel17.Size = New System.Drawing.Size(64, 24)
        Me.Panel17.TabIndex = 15
        '
        'TextBox111
        '
        Me.TextBox111.Location = New System.Drawing.Point(2, 2)
        Me.TextBox111.Name = "TextBox111"
        Me.TextBox111.Size = New System.Drawing.Size(60, 20)
        Me.TextBox111.TabIndex = 0
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(2, 2)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(220, 21)
        Me.ComboBox1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ComboBox1)
        Me.Panel1.Location = New System.Drawing.Point(4, 37)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(224, 25)
        Me.Panel1.TabIndex = 11
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(1559, 70)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(100, 20)
        Me.TextBox1.TabIndex = 38
        Me.TextBox1.Visible = False
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Location = New System.Drawing.Point(1665, 70)
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Size = New System.Drawing.Size(60, 25)
        Me.SplitContainer3.SplitterDistance = 25
        Me.SplitContainer3.TabIndex = 39
        Me.SplitContainer3.Visible = False
        '
        'FormParteDiario
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1360, 700)
        Me.Controls.Add(Me.SplitContainer1)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Parte diario"
        Me.Name = "FormParteDiario"
        CType(Me.DataGridView10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel17.ResumeLayout(False)
        Me.Panel17.PerformLayout()
        Me.Panel16.ResumeLayout(False)
        Me.Panel16.PerformLayout()
        Me.Panel28.ResumeLayout(False)
        Me.Panel28.PerformLayout()
        Me.Panel19.ResumeLayout(False)
        Me.Panel19.PerformLayout()
        Me.Panel20.ResumeLayout(False)
        Me.Panel20.PerformLayout()
        Me.Panel25.ResumeLayout(False)
        Me.Panel25.PerformLayout()
        Me.Panel21.ResumeLayout(False)
        Me.Panel21.PerformLayout()
        Me.Panel24.ResumeLayout(False)
        Me.Panel24.PerformLayout()
        Me.Panel15.ResumeLayout(False)
        Me.Panel15.PerformLayout()
        Me.Panel27.ResumeLayout(False)
        Me.Panel27.PerformLayout()
        Me.Panel26.ResumeLayout(False)
        Me.Panel26.PerformLayout()
        Me.Panel14.ResumeLayout(False)
        Me.Panel14.PerformLayout()
        Me.Panel23.ResumeLayout(False)
        Me.Panel23.PerformLayout()
        Me.Panel33.ResumeLayout(False)
        Me.Panel33.PerformLayout()
        Me.Panel18.ResumeLayout(False)
        Me.Panel18.PerformLayout()
        Me.Panel32.ResumeLayout(False)
        Me.Panel32.PerformLayout()
        Me.Panel31.ResumeLayout(False)
        Me.Panel31.PerformLayout()
        Me.Panel22.ResumeLayout(False)
        Me.Panel22.PerformLayout()
        Me.Panel30.ResumeLayout(False)
        Me.Panel30.PerformLayout()
        Me.Panel29.ResumeLayout(False)
        Me.Panel29.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.Panel76.ResumeLayout(False)
        Me.Panel76.PerformLayout()
        Me.Panel75.ResumeLayout(False)
        Me.Panel75.PerformLayout()
        Me.Panel74.ResumeLayout(False)
        Me.Panel74.PerformLayout()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.Panel64.ResumeLayout(False)
        Me.Panel64.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.Panel34.ResumeLayout(False)
        Me.Panel34.PerformLayout()
        Me.Panel40.ResumeLayout(False)
        Me.Panel40.PerformLayout()
        Me.Panel60.ResumeLayout(False)
        Me.Panel60.PerformLayout()
        Me.Panel39.ResumeLayout(False)
        Me.Panel39.PerformLayout()
        Me.Panel59.ResumeLayout(False)
        Me.Panel59.PerformLayout()
        Me.Panel58.ResumeLayout(False)
        Me.Panel58.PerformLayout()
        Me.Panel57.ResumeLayout(False)
        Me.Panel57.PerformLayout()
        Me.Panel46.ResumeLayout(False)
        Me.Panel46.PerformLayout()
        Me.Panel48.ResumeLayout(False)
        Me.Panel48.PerformLayout()
        Me.Panel47.ResumeLayout(False)
        Me.Panel47.PerformLayout()
        Me.Panel55.ResumeLayout(False)
        Me.Panel55.PerformLayout()
        Me.Panel54.ResumeLayout(False)
        Me.Panel54.PerformLayout()
        Me.Panel45.ResumeLayout(False)
        Me.Panel45.PerformLayout()
        Me.Panel53.ResumeLayout(False)
        Me.Panel53.PerformLayout()
        Me.Panel52.ResumeLayout(False)
        Me.Panel52.PerformLayout()
        Me.Panel43.ResumeLayout(False)
        Me.Panel43.PerformLayout()
        Me.Panel51.ResumeLayout(False)
        Me.Panel51.PerformLayout()
        Me.Panel50.ResumeLayout(False)
        Me.Panel50.PerformLayout()
        Me.Panel63.ResumeLayout(False)
        Me.Panel63.PerformLayout()
        Me.Panel61.ResumeLayout(False)
        Me.Panel61.PerformLayout()
        Me.Panel62.ResumeLayout(False)
        Me.Panel62.PerformLayout()
        Me.Panel42.ResumeLayout(False)
        Me.Panel42.PerformLayout()
        Me.Panel41.ResumeLayout(False)
        Me.Panel41.PerformLayout()
        Me.Panel49.ResumeLayout(False)
        Me.Panel49.PerformLayout()
        Me.Panel38.ResumeLayout(False)
        Me.Panel38.PerformLayout()
        Me.Panel37.ResumeLayout(False)
        Me.Panel37.PerformLayout()
        Me.Panel35.ResumeLayout(False)
        Me.Panel35.PerformLayout()
        Me.Panel36.ResumeLayout(False)
        Me.Panel36.PerformLayout()
        Me.Panel56.ResumeLayout(False)
        Me.Panel56.PerformLayout()
        Me.Panel72.ResumeLayout(False)
        Me.Panel72.PerformLayout()
        Me.Panel71.ResumeLayout(False)
        Me.Panel71.PerformLayout()
        Me.Panel70.ResumeLayout(False)
        Me.Panel70.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Panel70 As System.Windows.Forms.Panel
    Friend WithEvents Button50 As System.Windows.Forms.Button
    Friend WithEvents Panel71 As System.Windows.Forms.Panel
    Friend WithEvents Button51 As System.Windows.Forms.Button
    Friend WithEvents Panel72 As System.Windows.Forms.Panel
    Friend WithEvents Button52 As System.Windows.Forms.Button
    Friend WithEvents Panel56 As System.Windows.Forms.Panel
    Friend WithEvents Button67 As System.Windows.Forms.Button
    Friend WithEvents Panel36 As System.Windows.Forms.Panel
    Friend WithEvents Button63 As System.Windows.Forms.Button
    Friend WithEvents Panel35 As System.Windows.Forms.Panel
    Friend WithEvents Button86 As System.Windows.Forms.Button
    Friend WithEvents Panel37 As System.Windows.Forms.Panel
    Friend WithEvents Button79 As System.Windows.Forms.Button
    Friend WithEvents Panel38 As System.Windows.Forms.Panel
    Friend WithEvents ComboBox8 As System.Windows.Forms.ComboBox
    Friend WithEvents Button89 As System.Windows.Forms.Button
    Friend WithEvents Panel49 As System.Windows.Forms.Panel
    Friend WithEvents Button77 As System.Windows.Forms.Button
    Friend WithEvents Panel41 As System.Windows.Forms.Panel
    Friend WithEvents Button80 As System.Windows.Forms.Button
    Friend WithEvents Panel42 As System.Windows.Forms.Panel
    Friend WithEvents Button85 As System.Windows.Forms.Button
    Friend WithEvents Panel62 As System.Windows.Forms.Panel
    Friend WithEvents Button83 As System.Windows.Forms.Button
    Friend WithEvents Panel61 As System.Windows.Forms.Panel
    Friend WithEvents Button81 As System.Windows.Forms.Button
    Friend WithEvents Panel63 As System.Windows.Forms.Panel
    Friend WithEvents Button84 As System.Windows.Forms.Button
    Friend WithEvents Panel50 As System.Windows.Forms.Panel
    Friend WithEvents Button78 As System.Windows.Forms.Button
    Friend WithEvents Panel51 As System.Windows.Forms.Panel
    Friend WithEvents Button76 As System.Windows.Forms.Button
    Friend WithEvents Panel43 As System.Windows.Forms.Panel
    Friend WithEvents Button65 As System.Windows.Forms.Button
    Friend WithEvents Panel52 As System.Windows.Forms.Panel
    Friend WithEvents Button53 As System.Windows.Forms.Button
    Friend WithEvents TextBox101 As System.Windows.Forms.TextBox
    Friend WithEvents Panel53 As System.Windows.Forms.Panel
    Friend WithEvents Button74 As System.Windows.Forms.Button
    Friend WithEvents Panel45 As System.Windows.Forms.Panel
    Friend WithEvents Button82 As System.Windows.Forms.Button
    Friend WithEvents Panel54 As System.Windows.Forms.Panel
    Friend WithEvents Button75 As System.Windows.Forms.Button
    Friend WithEvents Panel55 As System.Windows.Forms.Panel
    Friend WithEvents Button73 As System.Windows.Forms.Button
    Friend WithEvents Panel47 As System.Windows.Forms.Panel
    Friend WithEvents Button64 As System.Windows.Forms.Button
    Friend WithEvents Panel48 As System.Windows.Forms.Panel
    Friend WithEvents TextBox95 As System.Windows.Forms.TextBox
    Friend WithEvents Panel46 As System.Windows.Forms.Panel
    Friend WithEvents ComboBox9 As System.Windows.Forms.ComboBox
    Friend WithEvents Button90 As System.Windows.Forms.Button
    Friend WithEvents Panel57 As System.Windows.Forms.Panel
    Friend WithEvents Button70 As System.Windows.Forms.Button
    Friend WithEvents Panel58 As System.Windows.Forms.Panel
    Friend WithEvents Button71 As System.Windows.Forms.Button
    Friend WithEvents Panel59 As System.Windows.Forms.Panel
    Friend WithEvents Button69 As System.Windows.Forms.Button
    Friend WithEvents Panel39 As System.Windows.Forms.Panel
    Friend WithEvents DateTimePicker6 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Panel60 As System.Windows.Forms.Panel
    Friend WithEvents Button68 As System.Windows.Forms.Button
    Friend WithEvents Panel40 As System.Windows.Forms.Panel
    Friend WithEvents TextBox94 As System.Windows.Forms.TextBox
    Friend WithEvents Panel34 As System.Windows.Forms.Panel
    Friend WithEvents Button62 As System.Windows.Forms.Button
End Class
