Partial Class Form_Produccion
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.TextBox38 = New System.Windows.Forms.TextBox()
        Me.TextBox39 = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TextBox29 = New System.Windows.Forms.TextBox()
        Me.TextBox30 = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TextBox27 = New System.Windows.Forms.TextBox()
        Me.TextBox28 = New System.Windows.Forms.TextBox()
        Me.TextBox26 = New System.Windows.Forms.TextBox()
        Me.TextBox25 = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TextBox31 = New System.Windows.Forms.TextBox()
        Me.TextBox32 = New System.Windows.Forms.TextBox()
        Me.TextBox43 = New System.Windows.Forms.TextBox()
        Me.TextBox46 = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.TextBox47 = New System.Windows.Forms.TextBox()
        Me.TextBox48 = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TextBox49 = New System.Windows.Forms.TextBox()
        Me.TextBox50 = New System.Windows.Forms.TextBox()
        Me.TextBox51 = New System.Windows.Forms.TextBox()
        Me.TextBox52 = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.TextBox53 = New System.Windows.Forms.TextBox()
        Me.TextBox54 = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.TextBox55 = New System.Windows.Forms.TextBox()
        Me.TextBox56 = New System.Windows.Forms.TextBox()
        Me.TextBox57 = New System.Windows.Forms.TextBox()
        Me.TextBox58 = New System.Windows.Forms.TextBox()
        Me.TextBox59 = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.TextBox60 = New System.Windows.Forms.TextBox()
        Me.TextBox61 = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.TextBox62 = New System.Windows.Forms.TextBox()
        Me.TextBox63 = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.TextBox64 = New System.Windows.Forms.TextBox()
        Me.TextBox65 = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.TextBox66 = New System.Windows.Forms.TextBox()
        Me.TextBox67 = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.TextBox68 = New System.Windows.Forms.TextBox()
        Me.TextBox69 = New System.Windows.Forms.TextBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.NumericUpDown7 = New System.Windows.Forms.NumericUpDown()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.TextBox70 = New System.Windows.Forms.TextBox()
        Me.TextBox71 = New System.Windows.Forms.TextBox()
        Me.TextBox72 = New System.Windows.Forms.TextBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.TextBox73 = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.DataGridView3 = New System.Windows.Forms.DataGridView()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.CheckBox19 = New System.Windows.Forms.CheckBox()
        Me.Button52 = New System.Windows.Forms.Button()
        Me.Button53 = New System.Windows.Forms.Button()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.DataGridView9 = New System.Windows.Forms.DataGridView()
        Me.CheckBox20 = New System.Windows.Forms.CheckBox()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.TextBox76 = New System.Windows.Forms.TextBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.TextBox75 = New System.Windows.Forms.TextBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.DataGridView4 = New System.Windows.Forms.DataGridView()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.CheckBox10 = New System.Windows.Forms.CheckBox()
        Me.CheckBox9 = New System.Windows.Forms.CheckBox()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.ComboBox6 = New System.Windows.Forms.ComboBox()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.TextBox78 = New System.Windows.Forms.TextBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.TextBox74 = New System.Windows.Forms.TextBox()
        Me.DateTimePicker4 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker3 = New System.Windows.Forms.DateTimePicker()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.TextBox79 = New System.Windows.Forms.TextBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.TextBox80 = New System.Windows.Forms.TextBox()
        Me.CheckBox11 = New System.Windows.Forms.CheckBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BackgroundWorker_cargarDatos = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker_ActualizarAsunto = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker_cargarDatos2 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker_not = New System.ComponentModel.BackgroundWorker()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Button23 = New System.Windows.Forms.Button()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.TextBox77 = New System.Windows.Forms.TextBox()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.Button25 = New System.Windows.Forms.Button()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.TextBox81 = New System.Windows.Forms.TextBox()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.DataGridView5 = New System.Windows.Forms.DataGridView()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.DataGridView6 = New System.Windows.Forms.DataGridView()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.RadioButton8 = New System.Windows.Forms.RadioButton()
        Me.RadioButton11 = New System.Windows.Forms.RadioButton()
        Me.RadioButton12 = New System.Windows.Forms.RadioButton()
        Me.DateTimePicker5 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox12 = New System.Windows.Forms.CheckBox()
        Me.Button26 = New System.Windows.Forms.Button()
        Me.Button27 = New System.Windows.Forms.Button()
        Me.Button28 = New System.Windows.Forms.Button()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.Button29 = New System.Windows.Forms.Button()
        Me.Button30 = New System.Windows.Forms.Button()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.TextBox82 = New System.Windows.Forms.TextBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.DataGridView7 = New System.Windows.Forms.DataGridView()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Button31 = New System.Windows.Forms.Button()
        Me.TextBox83 = New System.Windows.Forms.TextBox()
        Me.DataGridView8 = New System.Windows.Forms.DataGridView()
        Me.Button32 = New System.Windows.Forms.Button()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Button34 = New System.Windows.Forms.Button()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.TextBox84 = New System.Windows.Forms.TextBox()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Button36 = New System.Windows.Forms.Button()
        Me.CheckBox14 = New System.Windows.Forms.CheckBox()
        Me.TextBox85 = New System.Windows.Forms.TextBox()
        Me.CheckBox13 = New System.Windows.Forms.CheckBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.Button35 = New System.Windows.Forms.Button()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.TextBox92 = New System.Windows.Forms.TextBox()
        Me.TextBox93 = New System.Windows.Forms.TextBox()
        Me.TextBox89 = New System.Windows.Forms.TextBox()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.TextBox91 = New System.Windows.Forms.TextBox()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.TextBox87 = New System.Windows.Forms.TextBox()
        Me.TextBox88 = New System.Windows.Forms.TextBox()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.TextBox86 = New System.Windows.Forms.TextBox()
        Me.TextBox90 = New System.Windows.Forms.TextBox()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.RadioButton15 = New System.Windows.Forms.RadioButton()
        Me.RadioButton14 = New System.Windows.Forms.RadioButton()
        Me.RadioButton13 = New System.Windows.Forms.RadioButton()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.Button37 = New System.Windows.Forms.Button()
        Me.Button87 = New System.Windows.Forms.Button()
        Me.Button88 = New System.Windows.Forms.Button()
        Me.Button38 = New System.Windows.Forms.Button()
        Me.Button39 = New System.Windows.Forms.Button()
        Me.Button40 = New System.Windows.Forms.Button()
        Me.Button41 = New System.Windows.Forms.Button()
        Me.Button42 = New System.Windows.Forms.Button()
        Me.Button43 = New System.Windows.Forms.Button()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.NumericUpDown5 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown6 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown3 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown4 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.ComboBox19 = New System.Windows.Forms.ComboBox()
        Me.ComboBox20 = New System.Windows.Forms.ComboBox()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer5 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer()
        Me.Panel68 = New System.Windows.Forms.Panel()
        Me.Panel67 = New System.Windows.Forms.Panel()
        Me.Button46 = New System.Windows.Forms.Button()
        Me.Panel65 = New System.Windows.Forms.Panel()
        Me.ComboBox13 = New System.Windows.Forms.ComboBox()
        Me.Panel66 = New System.Windows.Forms.Panel()
        Me.Button45 = New System.Windows.Forms.Button()
        Me.Panel44 = New System.Windows.Forms.Panel()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.DateTimePicker7 = New System.Windows.Forms.DateTimePicker()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.Button44 = New System.Windows.Forms.Button()
        Me.DataGridView11 = New System.Windows.Forms.DataGridView()
        Me.Button47 = New System.Windows.Forms.Button()
        Me.TextBox96 = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Panel69 = New System.Windows.Forms.Panel()
        Me.TextBox102 = New System.Windows.Forms.TextBox()
        Me.Panel73 = New System.Windows.Forms.Panel()
        Me.TextBox103 = New System.Windows.Forms.TextBox()
        Me.Button54 = New System.Windows.Forms.Button()
        Me.CheckBox24 = New System.Windows.Forms.CheckBox()
        Me.ComboBox14 = New System.Windows.Forms.ComboBox()
        Me.id_asunto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.id_not = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.id_empleado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.id_subasunto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.id_linea = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.existe_inc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Nombre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HR_n = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HR_e = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HCL_n = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HCL_e = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Impr_n = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Impr_e = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Grabar = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Nocturna = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Festiva = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Taller = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Admon = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Reten = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Cod_Impr = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Incidencia = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Validar = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.T_Hr_n = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.T_Hr_e = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.T_Hcl_n = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.T_Hcl_e = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tnp = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.CheckBox26 = New System.Windows.Forms.CheckBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TextBox94 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Button48 = New System.Windows.Forms.Button()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.CheckBox15 = New System.Windows.Forms.CheckBox()
        Me.CheckBox16 = New System.Windows.Forms.CheckBox()
        Me.Button49 = New System.Windows.Forms.Button()
        Me.ComboBox7 = New System.Windows.Forms.ComboBox()
        Me.Button50 = New System.Windows.Forms.Button()
        Me.Button51 = New System.Windows.Forms.Button()
        Me.CheckBox17 = New System.Windows.Forms.CheckBox()
        Me.CheckBox18 = New System.Windows.Forms.CheckBox()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.ListBox3 = New System.Windows.Forms.ListBox()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox36 = New System.Windows.Forms.TextBox()
        Me.TextBox35 = New System.Windows.Forms.TextBox()
        Me.TextBox34 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.ComboBox16 = New System.Windows.Forms.ComboBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.TextBox15 = New System.Windows.Forms.TextBox()
        Me.TextBox14 = New System.Windows.Forms.TextBox()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.ComboBox12 = New System.Windows.Forms.ComboBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.RadioButton7 = New System.Windows.Forms.RadioButton()
        Me.RadioButton6 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.RadioButton9 = New System.Windows.Forms.RadioButton()
        Me.RadioButton10 = New System.Windows.Forms.RadioButton()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.TextBox24 = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TextBox23 = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TextBox22 = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TextBox21 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.TextBox19 = New System.Windows.Forms.TextBox()
        Me.TextBox20 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.TextBox16 = New System.Windows.Forms.TextBox()
        Me.TextBox17 = New System.Windows.Forms.TextBox()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.TextBox45 = New System.Windows.Forms.TextBox()
        Me.TextBox44 = New System.Windows.Forms.TextBox()
        Me.TextBox42 = New System.Windows.Forms.TextBox()
        Me.TextBox41 = New System.Windows.Forms.TextBox()
        Me.TextBox40 = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TextBox33 = New System.Windows.Forms.TextBox()
        Me.TextBox37 = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        CType(Me.NumericUpDown7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.SplitContainer5.Panel1.SuspendLayout()
        Me.SplitContainer5.Panel2.SuspendLayout()
        Me.SplitContainer5.SuspendLayout()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        Me.Panel68.SuspendLayout()
        Me.Panel67.SuspendLayout()
        Me.Panel65.SuspendLayout()
        Me.Panel66.SuspendLayout()
        Me.Panel44.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.Panel69.SuspendLayout()
        Me.Panel73.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.SuspendLayout()
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(664, 965)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(140, 17)
        Me.CheckBox2.TabIndex = 91
        Me.CheckBox2.Text = "Enviar a Cybenor"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'TextBox38
        '
        Me.TextBox38.Location = New System.Drawing.Point(92, 146)
        Me.TextBox38.Name = "TextBox38"
        Me.TextBox38.Size = New System.Drawing.Size(70, 20)
        Me.TextBox38.TabIndex = 17
        Me.TextBox38.ReadOnly = True
        Me.TextBox38.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox39
        '
        Me.TextBox39.Location = New System.Drawing.Point(244, 146)
        Me.TextBox39.Name = "TextBox39"
        Me.TextBox39.Size = New System.Drawing.Size(95, 20)
        Me.TextBox39.TabIndex = 19
        Me.TextBox39.ReadOnly = True
        Me.TextBox39.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(6, 149)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(80, 13)
        Me.Label25.TabIndex = 16
        Me.Label25.Text = "No Certific."
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label25.ForeColor = System.Drawing.Color.Navy
        '
        'TextBox29
        '
        Me.TextBox29.Location = New System.Drawing.Point(92, 120)
        Me.TextBox29.Name = "TextBox29"
        Me.TextBox29.Size = New System.Drawing.Size(70, 20)
        Me.TextBox29.TabIndex = 13
        Me.TextBox29.ReadOnly = True
        Me.TextBox29.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox30
        '
        Me.TextBox30.Location = New System.Drawing.Point(244, 120)
        Me.TextBox30.Name = "TextBox30"
        Me.TextBox30.Size = New System.Drawing.Size(95, 20)
        Me.TextBox30.TabIndex = 15
        Me.TextBox30.ReadOnly = True
        Me.TextBox30.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(6, 123)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(80, 13)
        Me.Label22.TabIndex = 12
        Me.Label22.Text = "TT"
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label22.ForeColor = System.Drawing.Color.Navy
        '
        'TextBox27
        '
        Me.TextBox27.Location = New System.Drawing.Point(92, 94)
        Me.TextBox27.Name = "TextBox27"
        Me.TextBox27.Size = New System.Drawing.Size(70, 20)
        Me.TextBox27.TabIndex = 9
        Me.TextBox27.ReadOnly = True
        Me.TextBox27.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox28
        '
        Me.TextBox28.Location = New System.Drawing.Point(244, 94)
        Me.TextBox28.Name = "TextBox28"
        Me.TextBox28.Size = New System.Drawing.Size(95, 20)
        Me.TextBox28.TabIndex = 11
        Me.TextBox28.ReadOnly = True
        Me.TextBox28.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox26
        '
        Me.TextBox26.Location = New System.Drawing.Point(92, 250)
        Me.TextBox26.Name = "TextBox26"
        Me.TextBox26.Size = New System.Drawing.Size(70, 20)
        Me.TextBox26.TabIndex = 33
        Me.TextBox26.ReadOnly = True
        Me.TextBox26.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox25
        '
        Me.TextBox25.Location = New System.Drawing.Point(244, 250)
        Me.TextBox25.Name = "TextBox25"
        Me.TextBox25.Size = New System.Drawing.Size(95, 20)
        Me.TextBox25.TabIndex = 35
        Me.TextBox25.ReadOnly = True
        Me.TextBox25.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(6, 253)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(80, 13)
        Me.Label20.TabIndex = 32
        Me.Label20.Text = "Total"
        '
        'TextBox31
        '
        Me.TextBox31.Location = New System.Drawing.Point(168, 198)
        Me.TextBox31.Name = "TextBox31"
        Me.TextBox31.Size = New System.Drawing.Size(70, 20)
        Me.TextBox31.TabIndex = 26
        Me.TextBox31.ReadOnly = True
        Me.TextBox31.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox32
        '
        Me.TextBox32.Location = New System.Drawing.Point(168, 224)
        Me.TextBox32.Name = "TextBox32"
        Me.TextBox32.Size = New System.Drawing.Size(70, 20)
        Me.TextBox32.TabIndex = 30
        Me.TextBox32.ReadOnly = True
        Me.TextBox32.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox43
        '
        Me.TextBox43.Location = New System.Drawing.Point(92, 224)
        Me.TextBox43.Name = "TextBox43"
        Me.TextBox43.Size = New System.Drawing.Size(70, 20)
        Me.TextBox43.TabIndex = 29
        Me.TextBox43.ReadOnly = True
        Me.TextBox43.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox46
        '
        Me.TextBox46.Location = New System.Drawing.Point(244, 224)
        Me.TextBox46.Name = "TextBox46"
        Me.TextBox46.Size = New System.Drawing.Size(95, 20)
        Me.TextBox46.TabIndex = 31
        Me.TextBox46.ReadOnly = True
        Me.TextBox46.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(6, 227)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(80, 13)
        Me.Label28.TabIndex = 28
        Me.Label28.Text = "Pte. Acta"
        Me.Label28.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label28.ForeColor = System.Drawing.Color.Navy
        '
        'TextBox47
        '
        Me.TextBox47.Location = New System.Drawing.Point(92, 198)
        Me.TextBox47.Name = "TextBox47"
        Me.TextBox47.Size = New System.Drawing.Size(70, 20)
        Me.TextBox47.TabIndex = 25
        Me.TextBox47.ReadOnly = True
        Me.TextBox47.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox48
        '
        Me.TextBox48.Location = New System.Drawing.Point(244, 198)
        Me.TextBox48.Name = "TextBox48"
        Me.TextBox48.Size = New System.Drawing.Size(95, 20)
        Me.TextBox48.TabIndex = 27
        Me.TextBox48.ReadOnly = True
        Me.TextBox48.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(6, 201)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(80, 13)
        Me.Label29.TabIndex = 24
        Me.Label29.Text = "En Acta"
        Me.Label29.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label29.ForeColor = System.Drawing.Color.Navy
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(168, 75)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(70, 13)
        Me.Label27.TabIndex = 6
        Me.Label27.Text = "Horas"
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(92, 75)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(70, 13)
        Me.Label26.TabIndex = 5
        Me.Label26.Text = "Nº OT"
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(6, 97)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(80, 13)
        Me.Label21.TabIndex = 8
        Me.Label21.Text = "TC"
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label21.ForeColor = System.Drawing.Color.Navy
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(244, 75)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(95, 13)
        Me.Label30.TabIndex = 7
        Me.Label30.Text = "Importe"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(6, 279)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(309, 13)
        Me.Label31.TabIndex = 36
        Me.Label31.Text = "Doble clic en un estado para ver su detalle"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label43)
        Me.GroupBox1.Controls.Add(Me.Label44)
        Me.GroupBox1.Controls.Add(Me.Label50)
        Me.GroupBox1.Controls.Add(Me.Label49)
        Me.GroupBox1.Controls.Add(Me.TextBox68)
        Me.GroupBox1.Controls.Add(Me.TextBox59)
        Me.GroupBox1.Controls.Add(Me.TextBox69)
        Me.GroupBox1.Controls.Add(Me.Label48)
        Me.GroupBox1.Controls.Add(Me.TextBox66)
        Me.GroupBox1.Controls.Add(Me.TextBox58)
        Me.GroupBox1.Controls.Add(Me.TextBox67)
        Me.GroupBox1.Controls.Add(Me.Label47)
        Me.GroupBox1.Controls.Add(Me.TextBox64)
        Me.GroupBox1.Controls.Add(Me.TextBox57)
        Me.GroupBox1.Controls.Add(Me.TextBox65)
        Me.GroupBox1.Controls.Add(Me.Label46)
        Me.GroupBox1.Controls.Add(Me.TextBox62)
        Me.GroupBox1.Controls.Add(Me.TextBox55)
        Me.GroupBox1.Controls.Add(Me.TextBox63)
        Me.GroupBox1.Controls.Add(Me.Label45)
        Me.GroupBox1.Controls.Add(Me.TextBox60)
        Me.GroupBox1.Controls.Add(Me.TextBox56)
        Me.GroupBox1.Controls.Add(Me.TextBox61)
        Me.GroupBox1.Controls.Add(Me.Label35)
        Me.GroupBox1.Controls.Add(Me.TextBox53)
        Me.GroupBox1.Controls.Add(Me.TextBox49)
        Me.GroupBox1.Controls.Add(Me.TextBox54)
        Me.GroupBox1.Controls.Add(Me.Label34)
        Me.GroupBox1.Controls.Add(Me.TextBox51)
        Me.GroupBox1.Controls.Add(Me.TextBox50)
        Me.GroupBox1.Controls.Add(Me.TextBox52)
        Me.GroupBox1.Controls.Add(Me.Label51)
        Me.GroupBox1.Controls.Add(Me.TextBox71)
        Me.GroupBox1.Controls.Add(Me.TextBox70)
        Me.GroupBox1.Controls.Add(Me.TextBox72)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 626)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(345, 252)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.Text = "Estado de las OT (doble clic: actualizar)"
        Me.GroupBox1.TabStop = False
        '
        'TextBox49
        '
        Me.TextBox49.Location = New System.Drawing.Point(168, 172)
        Me.TextBox49.Name = "TextBox49"
        Me.TextBox49.Size = New System.Drawing.Size(70, 20)
        Me.TextBox49.TabIndex = 25
        Me.TextBox49.ReadOnly = True
        Me.TextBox49.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox50
        '
        Me.TextBox50.Location = New System.Drawing.Point(168, 198)
        Me.TextBox50.Name = "TextBox50"
        Me.TextBox50.Size = New System.Drawing.Size(70, 20)
        Me.TextBox50.TabIndex = 29
        Me.TextBox50.ReadOnly = True
        Me.TextBox50.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox51
        '
        Me.TextBox51.Location = New System.Drawing.Point(92, 198)
        Me.TextBox51.Name = "TextBox51"
        Me.TextBox51.Size = New System.Drawing.Size(70, 20)
        Me.TextBox51.TabIndex = 28
        Me.TextBox51.ReadOnly = True
        Me.TextBox51.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox52
        '
        Me.TextBox52.Location = New System.Drawing.Point(244, 198)
        Me.TextBox52.Name = "TextBox52"
        Me.TextBox52.Size = New System.Drawing.Size(95, 20)
        Me.TextBox52.TabIndex = 30
        Me.TextBox52.ReadOnly = True
        Me.TextBox52.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(6, 201)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(80, 13)
        Me.Label34.TabIndex = 27
        Me.Label34.Text = "Ter. S/Acta"
        Me.Label34.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label34.ForeColor = System.Drawing.Color.Navy
        '
        'TextBox53
        '
        Me.TextBox53.Location = New System.Drawing.Point(92, 172)
        Me.TextBox53.Name = "TextBox53"
        Me.TextBox53.Size = New System.Drawing.Size(70, 20)
        Me.TextBox53.TabIndex = 24
        Me.TextBox53.ReadOnly = True
        Me.TextBox53.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox54
        '
        Me.TextBox54.Location = New System.Drawing.Point(244, 172)
        Me.TextBox54.Name = "TextBox54"
        Me.TextBox54.Size = New System.Drawing.Size(95, 20)
        Me.TextBox54.TabIndex = 26
        Me.TextBox54.ReadOnly = True
        Me.TextBox54.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(6, 175)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(80, 13)
        Me.Label35.TabIndex = 23
        Me.Label35.Text = "Terminado"
        Me.Label35.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label35.ForeColor = System.Drawing.Color.Navy
        '
        'Label43
        '
        Me.Label43.Location = New System.Drawing.Point(92, 23)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(70, 13)
        Me.Label43.TabIndex = 0
        Me.Label43.Text = "Nº OT"
        '
        'Label44
        '
        Me.Label44.Location = New System.Drawing.Point(168, 23)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(70, 13)
        Me.Label44.TabIndex = 1
        Me.Label44.Text = "Horas"
        '
        'TextBox55
        '
        Me.TextBox55.Location = New System.Drawing.Point(168, 120)
        Me.TextBox55.Name = "TextBox55"
        Me.TextBox55.Size = New System.Drawing.Size(70, 20)
        Me.TextBox55.TabIndex = 17
        Me.TextBox55.ReadOnly = True
        Me.TextBox55.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox56
        '
        Me.TextBox56.Location = New System.Drawing.Point(168, 146)
        Me.TextBox56.Name = "TextBox56"
        Me.TextBox56.Size = New System.Drawing.Size(70, 20)
        Me.TextBox56.TabIndex = 21
        Me.TextBox56.ReadOnly = True
        Me.TextBox56.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox57
        '
        Me.TextBox57.Location = New System.Drawing.Point(168, 94)
        Me.TextBox57.Name = "TextBox57"
        Me.TextBox57.Size = New System.Drawing.Size(70, 20)
        Me.TextBox57.TabIndex = 13
        Me.TextBox57.ReadOnly = True
        Me.TextBox57.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox58
        '
        Me.TextBox58.Location = New System.Drawing.Point(168, 68)
        Me.TextBox58.Name = "TextBox58"
        Me.TextBox58.Size = New System.Drawing.Size(70, 20)
        Me.TextBox58.TabIndex = 9
        Me.TextBox58.ReadOnly = True
        Me.TextBox58.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox59
        '
        Me.TextBox59.Location = New System.Drawing.Point(168, 42)
        Me.TextBox59.Name = "TextBox59"
        Me.TextBox59.Size = New System.Drawing.Size(70, 20)
        Me.TextBox59.TabIndex = 5
        Me.TextBox59.ReadOnly = True
        Me.TextBox59.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label45
        '
        Me.Label45.Location = New System.Drawing.Point(6, 149)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(80, 13)
        Me.Label45.TabIndex = 19
        Me.Label45.Text = "Aceptado"
        Me.Label45.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label45.ForeColor = System.Drawing.Color.Navy
        '
        'TextBox60
        '
        Me.TextBox60.Location = New System.Drawing.Point(92, 146)
        Me.TextBox60.Name = "TextBox60"
        Me.TextBox60.Size = New System.Drawing.Size(70, 20)
        Me.TextBox60.TabIndex = 20
        Me.TextBox60.ReadOnly = True
        Me.TextBox60.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox61
        '
        Me.TextBox61.Location = New System.Drawing.Point(244, 146)
        Me.TextBox61.Name = "TextBox61"
        Me.TextBox61.Size = New System.Drawing.Size(95, 20)
        Me.TextBox61.TabIndex = 22
        Me.TextBox61.ReadOnly = True
        Me.TextBox61.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label46
        '
        Me.Label46.Location = New System.Drawing.Point(6, 123)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(80, 13)
        Me.Label46.TabIndex = 15
        Me.Label46.Text = "Pte. Acept."
        Me.Label46.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label46.ForeColor = System.Drawing.Color.Navy
        '
        'TextBox62
        '
        Me.TextBox62.Location = New System.Drawing.Point(92, 120)
        Me.TextBox62.Name = "TextBox62"
        Me.TextBox62.Size = New System.Drawing.Size(70, 20)
        Me.TextBox62.TabIndex = 16
        Me.TextBox62.ReadOnly = True
        Me.TextBox62.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox63
        '
        Me.TextBox63.Location = New System.Drawing.Point(244, 120)
        Me.TextBox63.Name = "TextBox63"
        Me.TextBox63.Size = New System.Drawing.Size(95, 20)
        Me.TextBox63.TabIndex = 18
        Me.TextBox63.ReadOnly = True
        Me.TextBox63.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label47
        '
        Me.Label47.Location = New System.Drawing.Point(6, 97)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(80, 13)
        Me.Label47.TabIndex = 11
        Me.Label47.Text = "Rechazado"
        Me.Label47.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label47.ForeColor = System.Drawing.Color.Navy
        '
        'TextBox64
        '
        Me.TextBox64.Location = New System.Drawing.Point(92, 94)
        Me.TextBox64.Name = "TextBox64"
        Me.TextBox64.Size = New System.Drawing.Size(70, 20)
        Me.TextBox64.TabIndex = 12
        Me.TextBox64.ReadOnly = True
        Me.TextBox64.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox65
        '
        Me.TextBox65.Location = New System.Drawing.Point(244, 94)
        Me.TextBox65.Name = "TextBox65"
        Me.TextBox65.Size = New System.Drawing.Size(95, 20)
        Me.TextBox65.TabIndex = 14
        Me.TextBox65.ReadOnly = True
        Me.TextBox65.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label48
        '
        Me.Label48.Location = New System.Drawing.Point(6, 71)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(80, 13)
        Me.Label48.TabIndex = 7
        Me.Label48.Text = "En Prepar."
        Me.Label48.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label48.ForeColor = System.Drawing.Color.Navy
        '
        'TextBox66
        '
        Me.TextBox66.Location = New System.Drawing.Point(92, 68)
        Me.TextBox66.Name = "TextBox66"
        Me.TextBox66.Size = New System.Drawing.Size(70, 20)
        Me.TextBox66.TabIndex = 8
        Me.TextBox66.ReadOnly = True
        Me.TextBox66.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox67
        '
        Me.TextBox67.Location = New System.Drawing.Point(244, 68)
        Me.TextBox67.Name = "TextBox67"
        Me.TextBox67.Size = New System.Drawing.Size(95, 20)
        Me.TextBox67.TabIndex = 10
        Me.TextBox67.ReadOnly = True
        Me.TextBox67.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label49
        '
        Me.Label49.Location = New System.Drawing.Point(6, 45)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(80, 13)
        Me.Label49.TabIndex = 3
        Me.Label49.Text = "Certificadas"
        Me.Label49.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label49.ForeColor = System.Drawing.Color.Navy
        '
        'TextBox68
        '
        Me.TextBox68.Location = New System.Drawing.Point(92, 42)
        Me.TextBox68.Name = "TextBox68"
        Me.TextBox68.Size = New System.Drawing.Size(70, 20)
        Me.TextBox68.TabIndex = 4
        Me.TextBox68.ReadOnly = True
        Me.TextBox68.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox69
        '
        Me.TextBox69.Location = New System.Drawing.Point(244, 42)
        Me.TextBox69.Name = "TextBox69"
        Me.TextBox69.Size = New System.Drawing.Size(95, 20)
        Me.TextBox69.TabIndex = 6
        Me.TextBox69.ReadOnly = True
        Me.TextBox69.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label50
        '
        Me.Label50.Location = New System.Drawing.Point(244, 23)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(95, 13)
        Me.Label50.TabIndex = 2
        Me.Label50.Text = "Importe"
        '
        'OpenFileDialog1
        '
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(6, 20)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(160, 23)
        Me.Button11.TabIndex = 0
        Me.Button11.Text = "Leer certificación"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'NumericUpDown7
        '
        Me.NumericUpDown7.Location = New System.Drawing.Point(950, 35)
        Me.NumericUpDown7.Name = "NumericUpDown7"
        Me.NumericUpDown7.Size = New System.Drawing.Size(70, 20)
        Me.NumericUpDown7.TabIndex = 101
        Me.NumericUpDown7.DecimalPlaces = 2
        Me.NumericUpDown7.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(92, 46)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(50, 20)
        Me.TextBox8.TabIndex = 4
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Location = New System.Drawing.Point(717, 695)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(63, 17)
        Me.CheckBox7.TabIndex = 64
        Me.CheckBox7.Text = "Retén"
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'TextBox70
        '
        Me.TextBox70.Location = New System.Drawing.Point(168, 224)
        Me.TextBox70.Name = "TextBox70"
        Me.TextBox70.Size = New System.Drawing.Size(70, 20)
        Me.TextBox70.TabIndex = 33
        Me.TextBox70.ReadOnly = True
        Me.TextBox70.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox71
        '
        Me.TextBox71.Location = New System.Drawing.Point(92, 224)
        Me.TextBox71.Name = "TextBox71"
        Me.TextBox71.Size = New System.Drawing.Size(70, 20)
        Me.TextBox71.TabIndex = 32
        Me.TextBox71.ReadOnly = True
        Me.TextBox71.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox72
        '
        Me.TextBox72.Location = New System.Drawing.Point(244, 224)
        Me.TextBox72.Name = "TextBox72"
        Me.TextBox72.Size = New System.Drawing.Size(95, 20)
        Me.TextBox72.TabIndex = 34
        Me.TextBox72.ReadOnly = True
        Me.TextBox72.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label51
        '
        Me.Label51.Location = New System.Drawing.Point(6, 227)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(80, 13)
        Me.Label51.TabIndex = 31
        Me.Label51.Text = "Cancelado"
        '
        'TextBox73
        '
        Me.TextBox73.Location = New System.Drawing.Point(794, 116)
        Me.TextBox73.Name = "TextBox73"
        Me.TextBox73.Size = New System.Drawing.Size(80, 20)
        Me.TextBox73.TabIndex = 32
        Me.TextBox73.ReadOnly = True
        '
        'Label52
        '
        Me.Label52.Location = New System.Drawing.Point(713, 119)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(75, 13)
        Me.Label52.TabIndex = 31
        Me.Label52.Text = "Grabar S / N"
        '
        'DataGridView3
        '
        Me.DataGridView3.Location = New System.Drawing.Point(880, 560)
        Me.DataGridView3.Name = "DataGridView3"
        Me.DataGridView3.Size = New System.Drawing.Size(495, 150)
        Me.DataGridView3.TabIndex = 126
        Me.DataGridView3.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(606, 11)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(43, 13)
        Me.Label53.TabIndex = 10
        Me.Label53.Text = "Orden"
        '
        'CheckBox19
        '
        Me.CheckBox19.AutoSize = True
        Me.CheckBox19.Location = New System.Drawing.Point(6, 116)
        Me.CheckBox19.Name = "CheckBox19"
        Me.CheckBox19.Size = New System.Drawing.Size(91, 17)
        Me.CheckBox19.TabIndex = 10
        Me.CheckBox19.Text = "Ejecutado"
        Me.CheckBox19.UseVisualStyleBackColor = True
        '
        'Button52
        '
        Me.Button52.Location = New System.Drawing.Point(6, 139)
        Me.Button52.Name = "Button52"
        Me.Button52.Size = New System.Drawing.Size(150, 23)
        Me.Button52.TabIndex = 13
        Me.Button52.Text = "Pasar a la OT nueva"
        Me.Button52.UseVisualStyleBackColor = True
        '
        'Button53
        '
        Me.Button53.Location = New System.Drawing.Point(880, 745)
        Me.Button53.Name = "Button53"
        Me.Button53.Size = New System.Drawing.Size(140, 23)
        Me.Button53.TabIndex = 130
        Me.Button53.Text = "Cambiar jefe de equipo"
        Me.Button53.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.DataGridView9)
        Me.Panel6.Location = New System.Drawing.Point(8, 1651)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(712, 312)
        Me.Panel6.TabIndex = 150
        Me.Panel6.Visible = False
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'DataGridView9
        '
        Me.DataGridView9.Location = New System.Drawing.Point(6, 4)
        Me.DataGridView9.Name = "DataGridView9"
        Me.DataGridView9.Size = New System.Drawing.Size(700, 300)
        Me.DataGridView9.TabIndex = 0
        Me.DataGridView9.AllowUserToAddRows = True
        '
        'CheckBox20
        '
        Me.CheckBox20.AutoSize = True
        Me.CheckBox20.Location = New System.Drawing.Point(592, 695)
        Me.CheckBox20.Name = "CheckBox20"
        Me.CheckBox20.Size = New System.Drawing.Size(119, 17)
        Me.CheckBox20.TabIndex = 63
        Me.CheckBox20.Text = "Trat. térmico"
        Me.CheckBox20.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(880, 716)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(120, 23)
        Me.Button12.TabIndex = 127
        Me.Button12.Text = "Modificar horas"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(1006, 716)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(120, 23)
        Me.Button13.TabIndex = 128
        Me.Button13.Text = "Eliminar horas"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'TextBox76
        '
        Me.TextBox76.Location = New System.Drawing.Point(779, 90)
        Me.TextBox76.Name = "TextBox76"
        Me.TextBox76.Size = New System.Drawing.Size(85, 20)
        Me.TextBox76.TabIndex = 26
        Me.TextBox76.ReadOnly = True
        '
        'Label57
        '
        Me.Label57.Location = New System.Drawing.Point(688, 93)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(85, 13)
        Me.Label57.TabIndex = 25
        Me.Label57.Text = "Est. Norravex"
        '
        'TextBox75
        '
        Me.TextBox75.Location = New System.Drawing.Point(597, 90)
        Me.TextBox75.Name = "TextBox75"
        Me.TextBox75.Size = New System.Drawing.Size(85, 20)
        Me.TextBox75.TabIndex = 24
        Me.TextBox75.ReadOnly = True
        '
        'Label55
        '
        Me.Label55.Location = New System.Drawing.Point(531, 93)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(60, 13)
        Me.Label55.TabIndex = 23
        Me.Label55.Text = "Estado OT"
        '
        'Label54
        '
        Me.Label54.Location = New System.Drawing.Point(359, 93)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(75, 13)
        Me.Label54.TabIndex = 21
        Me.Label54.Text = "TAG"
        Me.Label54.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label54.ForeColor = System.Drawing.Color.Navy
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(1132, 716)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(140, 23)
        Me.Button14.TabIndex = 129
        Me.Button14.Text = "Horas del día en obra"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(460, 195)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(95, 23)
        Me.Button15.TabIndex = 40
        Me.Button15.Text = "Fin = día"
        Me.Button15.UseVisualStyleBackColor = True
        '
        'DataGridView4
        '
        Me.DataGridView4.Location = New System.Drawing.Point(880, 774)
        Me.DataGridView4.Name = "DataGridView4"
        Me.DataGridView4.Size = New System.Drawing.Size(495, 150)
        Me.DataGridView4.TabIndex = 132
        '
        'Label58
        '
        Me.Label58.Location = New System.Drawing.Point(359, 38)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(75, 13)
        Me.Label58.TabIndex = 14
        Me.Label58.Text = "Descripción"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.CheckBox8)
        Me.Panel3.Controls.Add(Me.Label60)
        Me.Panel3.Controls.Add(Me.ComboBox4)
        Me.Panel3.Controls.Add(Me.CheckBox9)
        Me.Panel3.Controls.Add(Me.Label62)
        Me.Panel3.Controls.Add(Me.DateTimePicker2)
        Me.Panel3.Controls.Add(Me.CheckBox10)
        Me.Panel3.Controls.Add(Me.Label63)
        Me.Panel3.Controls.Add(Me.ComboBox6)
        Me.Panel3.Controls.Add(Me.Button16)
        Me.Panel3.Controls.Add(Me.CheckBox19)
        Me.Panel3.Controls.Add(Me.CheckBox18)
        Me.Panel3.Controls.Add(Me.CheckBox17)
        Me.Panel3.Controls.Add(Me.Button52)
        Me.Panel3.Location = New System.Drawing.Point(359, 1101)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(389, 170)
        Me.Panel3.TabIndex = 96
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'CheckBox10
        '
        Me.CheckBox10.Location = New System.Drawing.Point(6, 60)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(85, 17)
        Me.CheckBox10.TabIndex = 6
        Me.CheckBox10.Text = "Empleados"
        Me.CheckBox10.UseVisualStyleBackColor = True
        '
        'CheckBox9
        '
        Me.CheckBox9.Location = New System.Drawing.Point(6, 34)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(85, 17)
        Me.CheckBox9.TabIndex = 3
        Me.CheckBox9.Text = "Día"
        Me.CheckBox9.UseVisualStyleBackColor = True
        '
        'CheckBox8
        '
        Me.CheckBox8.Location = New System.Drawing.Point(6, 7)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(85, 17)
        Me.CheckBox8.TabIndex = 0
        Me.CheckBox8.Text = "Nº OT"
        Me.CheckBox8.UseVisualStyleBackColor = True
        '
        'Label62
        '
        Me.Label62.Location = New System.Drawing.Point(97, 34)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(100, 13)
        Me.Label62.TabIndex = 4
        Me.Label62.Text = "Fecha nueva"
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker2.Location = New System.Drawing.Point(203, 31)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker2.TabIndex = 5
        '
        'Label63
        '
        Me.Label63.Location = New System.Drawing.Point(97, 60)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(100, 13)
        Me.Label63.TabIndex = 7
        Me.Label63.Text = "Empleado nuevo"
        '
        'ComboBox6
        '
        Me.ComboBox6.FormattingEnabled = True
        Me.ComboBox6.Location = New System.Drawing.Point(203, 57)
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.Size = New System.Drawing.Size(180, 21)
        Me.ComboBox6.TabIndex = 8
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(6, 84)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(150, 23)
        Me.Button16.TabIndex = 9
        Me.Button16.Text = "Modificar producción"
        Me.Button16.UseVisualStyleBackColor = True
        '
        'Label60
        '
        Me.Label60.Location = New System.Drawing.Point(97, 7)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(100, 13)
        Me.Label60.TabIndex = 1
        Me.Label60.Text = "OT nueva"
        '
        'ComboBox4
        '
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Location = New System.Drawing.Point(203, 4)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(180, 21)
        Me.ComboBox4.TabIndex = 2
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(359, 1082)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(302, 13)
        Me.Label59.TabIndex = 95
        Me.Label59.Text = "Modificar producción (permiso restringido)"
        Me.Label59.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        '
        'Button17
        '
        Me.Button17.Location = New System.Drawing.Point(172, 20)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(160, 23)
        Me.Button17.TabIndex = 1
        Me.Button17.Text = "Casar certificados únicos"
        Me.Button17.UseVisualStyleBackColor = True
        '
        'Button18
        '
        Me.Button18.Location = New System.Drawing.Point(6, 49)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(160, 23)
        Me.Button18.TabIndex = 2
        Me.Button18.Text = "Leer carga de trabajo"
        Me.Button18.UseVisualStyleBackColor = True
        '
        'Button19
        '
        Me.Button19.Location = New System.Drawing.Point(6, 78)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(160, 23)
        Me.Button19.TabIndex = 4
        Me.Button19.Text = "Carta de valoración"
        Me.Button19.UseVisualStyleBackColor = True
        '
        'Button20
        '
        Me.Button20.Location = New System.Drawing.Point(8, 884)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(120, 23)
        Me.Button20.TabIndex = 4
        Me.Button20.Text = "Ver / ocultar resumen"
        Me.Button20.UseVisualStyleBackColor = True
        '
        'TextBox78
        '
        Me.TextBox78.Location = New System.Drawing.Point(440, 116)
        Me.TextBox78.Name = "TextBox78"
        Me.TextBox78.Size = New System.Drawing.Size(85, 20)
        Me.TextBox78.TabIndex = 28
        Me.TextBox78.ReadOnly = False
        '
        'Label64
        '
        Me.Label64.Location = New System.Drawing.Point(359, 119)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(75, 13)
        Me.Label64.TabIndex = 27
        Me.Label64.Text = "Supervisor"
        Me.Label64.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label64.ForeColor = System.Drawing.Color.Navy
        '
        'Button21
        '
        Me.Button21.Location = New System.Drawing.Point(1384, 930)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(75, 23)
        Me.Button21.TabIndex = 137
        Me.Button21.Text = "Button21"
        Me.Button21.UseVisualStyleBackColor = True
        Me.Button21.Visible = False
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Location = New System.Drawing.Point(186, 23)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(119, 17)
        Me.RadioButton4.TabIndex = 2
        Me.RadioButton4.Text = "Media Mensual"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(103, 23)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(77, 17)
        Me.RadioButton3.TabIndex = 1
        Me.RadioButton3.Text = "Definir"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(6, 23)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(91, 17)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.Text = "Ejecutado"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'TextBox74
        '
        Me.TextBox74.Location = New System.Drawing.Point(440, 90)
        Me.TextBox74.Name = "TextBox74"
        Me.TextBox74.Size = New System.Drawing.Size(85, 20)
        Me.TextBox74.TabIndex = 22
        Me.TextBox74.ReadOnly = False
        '
        'DateTimePicker4
        '
        Me.DateTimePicker4.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker4.Location = New System.Drawing.Point(112, 20)
        Me.DateTimePicker4.Name = "DateTimePicker4"
        Me.DateTimePicker4.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker4.TabIndex = 1
        Me.DateTimePicker4.Enabled = False
        '
        'DateTimePicker3
        '
        Me.DateTimePicker3.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker3.Location = New System.Drawing.Point(6, 20)
        Me.DateTimePicker3.Name = "DateTimePicker3"
        Me.DateTimePicker3.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker3.TabIndex = 0
        Me.DateTimePicker3.Enabled = False
        '
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.Location = New System.Drawing.Point(172, 23)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(98, 17)
        Me.RadioButton5.TabIndex = 2
        Me.RadioButton5.Text = "Preventivo"
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'TextBox79
        '
        Me.TextBox79.Location = New System.Drawing.Point(57, 46)
        Me.TextBox79.Name = "TextBox79"
        Me.TextBox79.Size = New System.Drawing.Size(70, 20)
        Me.TextBox79.TabIndex = 3
        Me.TextBox79.Enabled = False
        '
        'Label68
        '
        Me.Label68.Location = New System.Drawing.Point(133, 49)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(50, 13)
        Me.Label68.TabIndex = 4
        Me.Label68.Text = "Importe"
        '
        'Label67
        '
        Me.Label67.Location = New System.Drawing.Point(6, 49)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(45, 13)
        Me.Label67.TabIndex = 2
        Me.Label67.Text = "Horas"
        '
        'TextBox80
        '
        Me.TextBox80.Location = New System.Drawing.Point(189, 46)
        Me.TextBox80.Name = "TextBox80"
        Me.TextBox80.Size = New System.Drawing.Size(70, 20)
        Me.TextBox80.TabIndex = 5
        Me.TextBox80.Enabled = False
        '
        'CheckBox11
        '
        Me.CheckBox11.AutoSize = True
        Me.CheckBox11.Location = New System.Drawing.Point(727, 590)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Size = New System.Drawing.Size(126, 17)
        Me.CheckBox11.TabIndex = 53
        Me.CheckBox11.Text = "Grabar cliente"
        Me.CheckBox11.UseVisualStyleBackColor = True
        '
        'Label69
        '
        Me.Label69.Location = New System.Drawing.Point(359, 590)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(130, 13)
        Me.Label69.TabIndex = 50
        Me.Label69.Text = "Categoría / tipo M.O."
        '
        'ToolTip2
        '
        '
        'BackgroundWorker_cargarDatos
        '
        '
        'BackgroundWorker_ActualizarAsunto
        '
        '
        'BackgroundWorker_cargarDatos2
        '
        '
        'BackgroundWorker_not
        '
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(509, 145)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(36, 13)
        Me.Label70.TabIndex = 35
        Me.Label70.Text = "Zona"
        '
        'ComboBox3
        '
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Location = New System.Drawing.Point(551, 142)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(120, 21)
        Me.ComboBox3.TabIndex = 36
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.DateTimePicker3)
        Me.GroupBox2.Controls.Add(Me.DateTimePicker4)
        Me.GroupBox2.Controls.Add(Me.Label67)
        Me.GroupBox2.Controls.Add(Me.TextBox79)
        Me.GroupBox2.Controls.Add(Me.Label68)
        Me.GroupBox2.Controls.Add(Me.TextBox80)
        Me.GroupBox2.Controls.Add(Me.Button22)
        Me.GroupBox2.Controls.Add(Me.Button23)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 46)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(265, 103)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.Text = "Preventivo"
        Me.GroupBox2.Enabled = False
        Me.GroupBox2.TabStop = False
        '
        'Button23
        '
        Me.Button23.Location = New System.Drawing.Point(152, 72)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(100, 23)
        Me.Button23.TabIndex = 7
        Me.Button23.Text = "Poner fecha fin"
        Me.Button23.UseVisualStyleBackColor = True
        '
        'Button22
        '
        Me.Button22.Location = New System.Drawing.Point(6, 72)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(140, 23)
        Me.Button22.TabIndex = 6
        Me.Button22.Text = "Poner nº certificación"
        Me.Button22.UseVisualStyleBackColor = True
        '
        'TextBox77
        '
        Me.TextBox77.Location = New System.Drawing.Point(6, 155)
        Me.TextBox77.Name = "TextBox77"
        Me.TextBox77.Size = New System.Drawing.Size(90, 20)
        Me.TextBox77.TabIndex = 4
        '
        'Button24
        '
        Me.Button24.Location = New System.Drawing.Point(662, 195)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(95, 23)
        Me.Button24.TabIndex = 42
        Me.Button24.Text = "Cambiar Nº OT"
        Me.Button24.UseVisualStyleBackColor = True
        '
        'Button25
        '
        Me.Button25.Location = New System.Drawing.Point(763, 195)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(95, 23)
        Me.Button25.TabIndex = 43
        Me.Button25.Text = "Subcontratas"
        Me.Button25.UseVisualStyleBackColor = True
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(737, 11)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(92, 13)
        Me.Label71.TabIndex = 13
        Me.Label71.Text = "Subcontratas"
        Me.Label71.ForeColor = System.Drawing.Color.Red
        Me.Label71.Visible = False
        '
        'TextBox81
        '
        Me.TextBox81.Location = New System.Drawing.Point(460, 169)
        Me.TextBox81.Name = "TextBox81"
        Me.TextBox81.Size = New System.Drawing.Size(400, 20)
        Me.TextBox81.TabIndex = 38
        '
        'Label72
        '
        Me.Label72.Location = New System.Drawing.Point(359, 172)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(95, 13)
        Me.Label72.TabIndex = 37
        Me.Label72.Text = "Observaciones"
        Me.Label72.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label72.ForeColor = System.Drawing.Color.Navy
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.DataGridView5)
        Me.Panel4.Location = New System.Drawing.Point(626, 1332)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(462, 312)
        Me.Panel4.TabIndex = 149
        Me.Panel4.Visible = False
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'DataGridView5
        '
        Me.DataGridView5.Location = New System.Drawing.Point(6, 4)
        Me.DataGridView5.Name = "DataGridView5"
        Me.DataGridView5.Size = New System.Drawing.Size(450, 300)
        Me.DataGridView5.TabIndex = 0
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(359, 145)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(78, 13)
        Me.Label73.TabIndex = 33
        Me.Label73.Text = "H. cliente"
        '
        'DataGridView6
        '
        Me.DataGridView6.Location = New System.Drawing.Point(880, 959)
        Me.DataGridView6.Name = "DataGridView6"
        Me.DataGridView6.Size = New System.Drawing.Size(245, 150)
        Me.DataGridView6.TabIndex = 138
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(475, 962)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(40, 20)
        Me.TextBox6.TabIndex = 89
        Me.TextBox6.ReadOnly = True
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(359, 991)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(165, 82)
        Me.ListBox1.TabIndex = 92
        '
        'ComboBox5
        '
        Me.ComboBox5.FormattingEnabled = True
        Me.ComboBox5.Location = New System.Drawing.Point(440, 8)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(160, 21)
        Me.ComboBox5.TabIndex = 9
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker1.Location = New System.Drawing.Point(460, 640)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker1.TabIndex = 58
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.RadioButton8)
        Me.GroupBox13.Controls.Add(Me.RadioButton11)
        Me.GroupBox13.Controls.Add(Me.RadioButton12)
        Me.GroupBox13.Controls.Add(Me.DateTimePicker5)
        Me.GroupBox13.Controls.Add(Me.CheckBox12)
        Me.GroupBox13.Controls.Add(Me.Button26)
        Me.GroupBox13.Location = New System.Drawing.Point(359, 879)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(359, 77)
        Me.GroupBox13.TabIndex = 86
        Me.GroupBox13.Text = "Hora firma permiso"
        Me.GroupBox13.TabStop = False
        '
        'RadioButton8
        '
        Me.RadioButton8.AutoSize = True
        Me.RadioButton8.Location = New System.Drawing.Point(6, 23)
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton8.Size = New System.Drawing.Size(105, 17)
        Me.RadioButton8.TabIndex = 0
        Me.RadioButton8.Text = "Antes 08:00"
        Me.RadioButton8.UseVisualStyleBackColor = True
        '
        'RadioButton11
        '
        Me.RadioButton11.AutoSize = True
        Me.RadioButton11.Location = New System.Drawing.Point(117, 23)
        Me.RadioButton11.Name = "RadioButton11"
        Me.RadioButton11.Size = New System.Drawing.Size(105, 17)
        Me.RadioButton11.TabIndex = 1
        Me.RadioButton11.Text = "Antes 09:00"
        Me.RadioButton11.UseVisualStyleBackColor = True
        '
        'RadioButton12
        '
        Me.RadioButton12.AutoSize = True
        Me.RadioButton12.Location = New System.Drawing.Point(228, 23)
        Me.RadioButton12.Name = "RadioButton12"
        Me.RadioButton12.Size = New System.Drawing.Size(119, 17)
        Me.RadioButton12.TabIndex = 2
        Me.RadioButton12.Text = "Después 09:00"
        Me.RadioButton12.UseVisualStyleBackColor = True
        '
        'DateTimePicker5
        '
        Me.DateTimePicker5.Location = New System.Drawing.Point(6, 46)
        Me.DateTimePicker5.Name = "DateTimePicker5"
        Me.DateTimePicker5.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker5.TabIndex = 3
        Me.DateTimePicker5.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.DateTimePicker5.ShowCheckBox = True
        Me.DateTimePicker5.ShowUpDown = True
        Me.DateTimePicker5.Checked = False
        '
        'CheckBox12
        '
        Me.CheckBox12.AutoSize = True
        Me.CheckBox12.Location = New System.Drawing.Point(112, 49)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Size = New System.Drawing.Size(126, 17)
        Me.CheckBox12.TabIndex = 4
        Me.CheckBox12.Text = "Modificar hora"
        Me.CheckBox12.UseVisualStyleBackColor = True
        '
        'Button26
        '
        Me.Button26.Location = New System.Drawing.Point(244, 46)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(109, 23)
        Me.Button26.TabIndex = 5
        Me.Button26.Text = "Hora de firma"
        Me.Button26.UseVisualStyleBackColor = True
        '
        'Button27
        '
        Me.Button27.Location = New System.Drawing.Point(172, 49)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(160, 23)
        Me.Button27.TabIndex = 3
        Me.Button27.Text = "Leer fecha programación"
        Me.Button27.UseVisualStyleBackColor = True
        '
        'Button28
        '
        Me.Button28.Location = New System.Drawing.Point(521, 962)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(137, 23)
        Me.Button28.TabIndex = 90
        Me.Button28.Text = "Grabar indirectos"
        Me.Button28.UseVisualStyleBackColor = True
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.Button11)
        Me.GroupBox14.Controls.Add(Me.Button17)
        Me.GroupBox14.Controls.Add(Me.Button18)
        Me.GroupBox14.Controls.Add(Me.Button27)
        Me.GroupBox14.Controls.Add(Me.Button19)
        Me.GroupBox14.Location = New System.Drawing.Point(8, 913)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(338, 109)
        Me.GroupBox14.TabIndex = 5
        Me.GroupBox14.Text = "Plataforma Norravex"
        Me.GroupBox14.TabStop = False
        '
        'Button29
        '
        Me.Button29.Location = New System.Drawing.Point(213, 155)
        Me.Button29.Name = "Button29"
        Me.Button29.Size = New System.Drawing.Size(110, 23)
        Me.Button29.TabIndex = 6
        Me.Button29.Text = "Guardar certificación"
        Me.Button29.UseVisualStyleBackColor = True
        '
        'Button30
        '
        Me.Button30.Location = New System.Drawing.Point(102, 155)
        Me.Button30.Name = "Button30"
        Me.Button30.Size = New System.Drawing.Size(105, 23)
        Me.Button30.TabIndex = 5
        Me.Button30.Text = "Buscar certificación"
        Me.Button30.UseVisualStyleBackColor = True
        '
        'Label74
        '
        Me.Label74.Location = New System.Drawing.Point(1327, 11)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(60, 13)
        Me.Label74.TabIndex = 99
        Me.Label74.Text = ""
        '
        'Label75
        '
        Me.Label75.Location = New System.Drawing.Point(359, 643)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(95, 13)
        Me.Label75.TabIndex = 57
        Me.Label75.Text = "Fecha"
        '
        'TextBox82
        '
        Me.TextBox82.Location = New System.Drawing.Point(443, 142)
        Me.TextBox82.Name = "TextBox82"
        Me.TextBox82.Size = New System.Drawing.Size(60, 20)
        Me.TextBox82.TabIndex = 34
        Me.TextBox82.ReadOnly = True
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.Label76)
        Me.Panel5.Controls.Add(Me.TextBox83)
        Me.Panel5.Controls.Add(Me.Button31)
        Me.Panel5.Controls.Add(Me.DataGridView7)
        Me.Panel5.Location = New System.Drawing.Point(8, 1332)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(612, 313)
        Me.Panel5.TabIndex = 148
        Me.Panel5.Visible = False
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.BackColor = System.Drawing.Color.LightYellow
        '
        'DataGridView7
        '
        Me.DataGridView7.Location = New System.Drawing.Point(6, 55)
        Me.DataGridView7.Name = "DataGridView7"
        Me.DataGridView7.Size = New System.Drawing.Size(600, 250)
        Me.DataGridView7.TabIndex = 3
        '
        'Label76
        '
        Me.Label76.Location = New System.Drawing.Point(6, 7)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(400, 13)
        Me.Label76.TabIndex = 0
        Me.Label76.Text = ""
        '
        'Button31
        '
        Me.Button31.Location = New System.Drawing.Point(62, 26)
        Me.Button31.Name = "Button31"
        Me.Button31.Size = New System.Drawing.Size(88, 23)
        Me.Button31.TabIndex = 2
        Me.Button31.Text = "Actualizar"
        Me.Button31.UseVisualStyleBackColor = True
        '
        'TextBox83
        '
        Me.TextBox83.Location = New System.Drawing.Point(6, 26)
        Me.TextBox83.Name = "TextBox83"
        Me.TextBox83.Size = New System.Drawing.Size(50, 20)
        Me.TextBox83.TabIndex = 1
        Me.TextBox83.Text = "10"
        '
        'DataGridView8
        '
        Me.DataGridView8.Location = New System.Drawing.Point(1131, 959)
        Me.DataGridView8.Name = "DataGridView8"
        Me.DataGridView8.Size = New System.Drawing.Size(245, 150)
        Me.DataGridView8.TabIndex = 139
        '
        'Button32
        '
        Me.Button32.Location = New System.Drawing.Point(880, 930)
        Me.Button32.Name = "Button32"
        Me.Button32.Size = New System.Drawing.Size(120, 23)
        Me.Button32.TabIndex = 133
        Me.Button32.Text = "Producción semanal"
        Me.Button32.UseVisualStyleBackColor = True
        '
        'Panel7
        '
        Me.Panel7.Location = New System.Drawing.Point(726, 1651)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(500, 400)
        Me.Panel7.TabIndex = 151
        Me.Panel7.Visible = False
        Me.Panel7.AutoScroll = True
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel7.BackColor = System.Drawing.Color.WhiteSmoke
        '
        'Button34
        '
        Me.Button34.Location = New System.Drawing.Point(561, 195)
        Me.Button34.Name = "Button34"
        Me.Button34.Size = New System.Drawing.Size(95, 23)
        Me.Button34.TabIndex = 41
        Me.Button34.Text = "Quitar fecha fin"
        Me.Button34.UseVisualStyleBackColor = True
        '
        'Panel8
        '
        Me.Panel8.Location = New System.Drawing.Point(880, 1170)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(280, 150)
        Me.Panel8.TabIndex = 146
        Me.Panel8.AutoScroll = True
        Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'TextBox84
        '
        Me.TextBox84.Location = New System.Drawing.Point(1020, 1115)
        Me.TextBox84.Name = "TextBox84"
        Me.TextBox84.Size = New System.Drawing.Size(150, 20)
        Me.TextBox84.TabIndex = 141
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(880, 1118)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(134, 13)
        Me.Label77.TabIndex = 140
        Me.Label77.Text = "Documento / correo"
        '
        'Button36
        '
        Me.Button36.Location = New System.Drawing.Point(1060, 1141)
        Me.Button36.Name = "Button36"
        Me.Button36.Size = New System.Drawing.Size(130, 23)
        Me.Button36.TabIndex = 145
        Me.Button36.Text = "Añadir documento"
        Me.Button36.UseVisualStyleBackColor = True
        '
        'CheckBox14
        '
        Me.CheckBox14.AutoSize = True
        Me.CheckBox14.Location = New System.Drawing.Point(880, 1144)
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox14.Size = New System.Drawing.Size(91, 17)
        Me.CheckBox14.TabIndex = 143
        Me.CheckBox14.Text = "Requerido"
        Me.CheckBox14.UseVisualStyleBackColor = True
        '
        'TextBox85
        '
        Me.TextBox85.Location = New System.Drawing.Point(1176, 1115)
        Me.TextBox85.Name = "TextBox85"
        Me.TextBox85.Size = New System.Drawing.Size(150, 20)
        Me.TextBox85.TabIndex = 142
        '
        'CheckBox13
        '
        Me.CheckBox13.AutoSize = True
        Me.CheckBox13.Location = New System.Drawing.Point(977, 1144)
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.Size = New System.Drawing.Size(77, 17)
        Me.CheckBox13.TabIndex = 144
        Me.CheckBox13.Text = "Calidad"
        Me.CheckBox13.UseVisualStyleBackColor = True
        '
        'PictureBox4
        '
        Me.PictureBox4.Location = New System.Drawing.Point(1166, 1170)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(210, 150)
        Me.PictureBox4.TabIndex = 147
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'Button35
        '
        Me.Button35.Location = New System.Drawing.Point(1026, 745)
        Me.Button35.Name = "Button35"
        Me.Button35.Size = New System.Drawing.Size(140, 23)
        Me.Button35.TabIndex = 131
        Me.Button35.Text = "Jefe de equipo de la OT"
        Me.Button35.UseVisualStyleBackColor = True
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(6, 75)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(148, 13)
        Me.Label84.TabIndex = 8
        Me.Label84.Text = "Horas del preciario:"
        '
        'TextBox92
        '
        Me.TextBox92.Location = New System.Drawing.Point(92, 168)
        Me.TextBox92.Name = "TextBox92"
        Me.TextBox92.Size = New System.Drawing.Size(80, 20)
        Me.TextBox92.TabIndex = 19
        Me.TextBox92.ReadOnly = True
        Me.TextBox92.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox93
        '
        Me.TextBox93.Location = New System.Drawing.Point(178, 194)
        Me.TextBox93.Name = "TextBox93"
        Me.TextBox93.Size = New System.Drawing.Size(80, 20)
        Me.TextBox93.TabIndex = 23
        Me.TextBox93.ReadOnly = True
        Me.TextBox93.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox89
        '
        Me.TextBox89.Location = New System.Drawing.Point(92, 194)
        Me.TextBox89.Name = "TextBox89"
        Me.TextBox89.Size = New System.Drawing.Size(80, 20)
        Me.TextBox89.TabIndex = 22
        Me.TextBox89.ReadOnly = True
        Me.TextBox89.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(6, 101)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(288, 13)
        Me.Label83.TabIndex = 12
        Me.Label83.Text = "(e ejecutado, p previsto, c certificado)"
        '
        'TextBox91
        '
        Me.TextBox91.Location = New System.Drawing.Point(178, 168)
        Me.TextBox91.Name = "TextBox91"
        Me.TextBox91.Size = New System.Drawing.Size(80, 20)
        Me.TextBox91.TabIndex = 20
        Me.TextBox91.ReadOnly = True
        Me.TextBox91.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label79
        '
        Me.Label79.Location = New System.Drawing.Point(6, 171)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(80, 13)
        Me.Label79.TabIndex = 18
        Me.Label79.Text = "Registradas"
        '
        'Label80
        '
        Me.Label80.Location = New System.Drawing.Point(6, 197)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(80, 13)
        Me.Label80.TabIndex = 21
        Me.Label80.Text = "Restantes"
        '
        'TextBox87
        '
        Me.TextBox87.Location = New System.Drawing.Point(92, 142)
        Me.TextBox87.Name = "TextBox87"
        Me.TextBox87.Size = New System.Drawing.Size(80, 20)
        Me.TextBox87.TabIndex = 16
        Me.TextBox87.ReadOnly = True
        Me.TextBox87.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox88
        '
        Me.TextBox88.Location = New System.Drawing.Point(178, 142)
        Me.TextBox88.Name = "TextBox88"
        Me.TextBox88.Size = New System.Drawing.Size(80, 20)
        Me.TextBox88.TabIndex = 17
        Me.TextBox88.ReadOnly = True
        Me.TextBox88.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label78
        '
        Me.Label78.Location = New System.Drawing.Point(6, 145)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(80, 13)
        Me.Label78.TabIndex = 15
        Me.Label78.Text = "Preciario"
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.Label81)
        Me.GroupBox16.Controls.Add(Me.TextBox90)
        Me.GroupBox16.Controls.Add(Me.Label82)
        Me.GroupBox16.Controls.Add(Me.TextBox86)
        Me.GroupBox16.Location = New System.Drawing.Point(1124, 61)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(250, 48)
        Me.GroupBox16.TabIndex = 108
        Me.GroupBox16.Text = "Horas de la línea"
        Me.GroupBox16.TabStop = False
        '
        'TextBox86
        '
        Me.TextBox86.Location = New System.Drawing.Point(184, 20)
        Me.TextBox86.Name = "TextBox86"
        Me.TextBox86.Size = New System.Drawing.Size(60, 20)
        Me.TextBox86.TabIndex = 3
        Me.TextBox86.ReadOnly = True
        '
        'TextBox90
        '
        Me.TextBox90.Location = New System.Drawing.Point(62, 20)
        Me.TextBox90.Name = "TextBox90"
        Me.TextBox90.Size = New System.Drawing.Size(60, 20)
        Me.TextBox90.TabIndex = 1
        Me.TextBox90.ReadOnly = True
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(6, 23)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(50, 13)
        Me.Label81.TabIndex = 0
        Me.Label81.Text = "M.O.D."
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(128, 23)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(50, 13)
        Me.Label82.TabIndex = 2
        Me.Label82.Text = "M.O.I."
        '
        'RadioButton15
        '
        Me.RadioButton15.AutoSize = True
        Me.RadioButton15.Location = New System.Drawing.Point(242, 75)
        Me.RadioButton15.Name = "RadioButton15"
        Me.RadioButton15.Size = New System.Drawing.Size(35, 17)
        Me.RadioButton15.TabIndex = 11
        Me.RadioButton15.Text = "c"
        Me.RadioButton15.UseVisualStyleBackColor = True
        '
        'RadioButton14
        '
        Me.RadioButton14.AutoSize = True
        Me.RadioButton14.Location = New System.Drawing.Point(201, 75)
        Me.RadioButton14.Name = "RadioButton14"
        Me.RadioButton14.Size = New System.Drawing.Size(35, 17)
        Me.RadioButton14.TabIndex = 10
        Me.RadioButton14.Text = "p"
        Me.RadioButton14.UseVisualStyleBackColor = True
        '
        'RadioButton13
        '
        Me.RadioButton13.AutoSize = True
        Me.RadioButton13.Location = New System.Drawing.Point(160, 75)
        Me.RadioButton13.Name = "RadioButton13"
        Me.RadioButton13.Size = New System.Drawing.Size(35, 17)
        Me.RadioButton13.TabIndex = 9
        Me.RadioButton13.Text = "e"
        Me.RadioButton13.UseVisualStyleBackColor = True
        Me.RadioButton13.Checked = True
        '
        'Label86
        '
        Me.Label86.Location = New System.Drawing.Point(178, 123)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(80, 13)
        Me.Label86.TabIndex = 14
        Me.Label86.Text = "Indirectas"
        '
        'Label85
        '
        Me.Label85.Location = New System.Drawing.Point(92, 123)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(80, 13)
        Me.Label85.TabIndex = 13
        Me.Label85.Text = "Directas"
        '
        'Button37
        '
        Me.Button37.Location = New System.Drawing.Point(689, 61)
        Me.Button37.Name = "Button37"
        Me.Button37.Size = New System.Drawing.Size(130, 23)
        Me.Button37.TabIndex = 20
        Me.Button37.Text = "Guardar descrip."
        Me.Button37.UseVisualStyleBackColor = True
        '
        'Button87
        '
        Me.Button87.Location = New System.Drawing.Point(1016, 61)
        Me.Button87.Name = "Button87"
        Me.Button87.Size = New System.Drawing.Size(102, 23)
        Me.Button87.TabIndex = 107
        Me.Button87.Text = "Añadir línea"
        Me.Button87.UseVisualStyleBackColor = True
        '
        'Button88
        '
        Me.Button88.Location = New System.Drawing.Point(880, 317)
        Me.Button88.Name = "Button88"
        Me.Button88.Size = New System.Drawing.Size(120, 23)
        Me.Button88.TabIndex = 116
        Me.Button88.Text = "Ejecutado a 0"
        Me.Button88.UseVisualStyleBackColor = True
        '
        'Button38
        '
        Me.Button38.Location = New System.Drawing.Point(1006, 317)
        Me.Button38.Name = "Button38"
        Me.Button38.Size = New System.Drawing.Size(120, 23)
        Me.Button38.TabIndex = 117
        Me.Button38.Text = "Previsto a 0"
        Me.Button38.UseVisualStyleBackColor = True
        '
        'Button39
        '
        Me.Button39.Location = New System.Drawing.Point(880, 375)
        Me.Button39.Name = "Button39"
        Me.Button39.Size = New System.Drawing.Size(120, 23)
        Me.Button39.TabIndex = 123
        Me.Button39.Text = "Actualizar previsto"
        Me.Button39.UseVisualStyleBackColor = True
        '
        'Button40
        '
        Me.Button40.Location = New System.Drawing.Point(1132, 317)
        Me.Button40.Name = "Button40"
        Me.Button40.Size = New System.Drawing.Size(120, 23)
        Me.Button40.TabIndex = 118
        Me.Button40.Text = "Certificado a 0"
        Me.Button40.UseVisualStyleBackColor = True
        '
        'Button41
        '
        Me.Button41.Location = New System.Drawing.Point(1006, 375)
        Me.Button41.Name = "Button41"
        Me.Button41.Size = New System.Drawing.Size(120, 23)
        Me.Button41.TabIndex = 124
        Me.Button41.Text = "Actualizar certificado"
        Me.Button41.UseVisualStyleBackColor = True
        '
        'Button42
        '
        Me.Button42.Location = New System.Drawing.Point(1006, 930)
        Me.Button42.Name = "Button42"
        Me.Button42.Size = New System.Drawing.Size(120, 23)
        Me.Button42.TabIndex = 134
        Me.Button42.Text = "Parte diario"
        Me.Button42.UseVisualStyleBackColor = True
        '
        'Button43
        '
        Me.Button43.Location = New System.Drawing.Point(1132, 930)
        Me.Button43.Name = "Button43"
        Me.Button43.Size = New System.Drawing.Size(120, 23)
        Me.Button43.TabIndex = 135
        Me.Button43.Text = "Partes a conformar"
        Me.Button43.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(460, 669)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(77, 17)
        Me.CheckBox1.TabIndex = 59
        Me.CheckBox1.Text = "Festivo"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(460, 695)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(126, 17)
        Me.CheckBox3.TabIndex = 62
        Me.CheckBox3.Text = "Administración"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(543, 669)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(84, 17)
        Me.CheckBox4.TabIndex = 60
        Me.CheckBox4.Text = "Nocturna"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Location = New System.Drawing.Point(633, 669)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(70, 17)
        Me.CheckBox5.TabIndex = 61
        Me.CheckBox5.Text = "Taller"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Location = New System.Drawing.Point(724, 879)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(150, 75)
        Me.GroupBox8.TabIndex = 87
        Me.GroupBox8.Text = "Incidencia (doble clic: quitar)"
        Me.GroupBox8.TabStop = False
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(460, 613)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(240, 21)
        Me.ComboBox1.TabIndex = 55
        '
        'NumericUpDown5
        '
        Me.NumericUpDown5.Location = New System.Drawing.Point(526, 744)
        Me.NumericUpDown5.Name = "NumericUpDown5"
        Me.NumericUpDown5.Size = New System.Drawing.Size(60, 20)
        Me.NumericUpDown5.TabIndex = 73
        Me.NumericUpDown5.DecimalPlaces = 2
        Me.NumericUpDown5.Increment = New Decimal(New Integer() {25, 0, 0, 131072})
        Me.NumericUpDown5.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
        '
        'NumericUpDown6
        '
        Me.NumericUpDown6.Location = New System.Drawing.Point(460, 744)
        Me.NumericUpDown6.Name = "NumericUpDown6"
        Me.NumericUpDown6.Size = New System.Drawing.Size(60, 20)
        Me.NumericUpDown6.TabIndex = 72
        Me.NumericUpDown6.DecimalPlaces = 2
        Me.NumericUpDown6.Increment = New Decimal(New Integer() {25, 0, 0, 131072})
        Me.NumericUpDown6.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
        '
        'NumericUpDown3
        '
        Me.NumericUpDown3.Location = New System.Drawing.Point(785, 718)
        Me.NumericUpDown3.Name = "NumericUpDown3"
        Me.NumericUpDown3.Size = New System.Drawing.Size(60, 20)
        Me.NumericUpDown3.TabIndex = 70
        Me.NumericUpDown3.DecimalPlaces = 2
        Me.NumericUpDown3.Increment = New Decimal(New Integer() {25, 0, 0, 131072})
        Me.NumericUpDown3.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
        Me.NumericUpDown3.Minimum = New Decimal(New Integer() {24, 0, 0, -2147483648})
        '
        'NumericUpDown4
        '
        Me.NumericUpDown4.Location = New System.Drawing.Point(526, 718)
        Me.NumericUpDown4.Name = "NumericUpDown4"
        Me.NumericUpDown4.Size = New System.Drawing.Size(60, 20)
        Me.NumericUpDown4.TabIndex = 67
        Me.NumericUpDown4.DecimalPlaces = 2
        Me.NumericUpDown4.Increment = New Decimal(New Integer() {25, 0, 0, 131072})
        Me.NumericUpDown4.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
        Me.NumericUpDown4.Minimum = New Decimal(New Integer() {24, 0, 0, -2147483648})
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.Location = New System.Drawing.Point(719, 718)
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.Size = New System.Drawing.Size(60, 20)
        Me.NumericUpDown2.TabIndex = 69
        Me.NumericUpDown2.DecimalPlaces = 2
        Me.NumericUpDown2.Increment = New Decimal(New Integer() {25, 0, 0, 131072})
        Me.NumericUpDown2.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
        Me.NumericUpDown2.Minimum = New Decimal(New Integer() {24, 0, 0, -2147483648})
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(460, 718)
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(60, 20)
        Me.NumericUpDown1.TabIndex = 66
        Me.NumericUpDown1.DecimalPlaces = 2
        Me.NumericUpDown1.Increment = New Decimal(New Integer() {25, 0, 0, 131072})
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {24, 0, 0, -2147483648})
        '
        'ComboBox19
        '
        Me.ComboBox19.FormattingEnabled = True
        Me.ComboBox19.Location = New System.Drawing.Point(475, 796)
        Me.ComboBox19.Name = "ComboBox19"
        Me.ComboBox19.Size = New System.Drawing.Size(200, 21)
        Me.ComboBox19.TabIndex = 80
        '
        'ComboBox20
        '
        Me.ComboBox20.FormattingEnabled = True
        Me.ComboBox20.Location = New System.Drawing.Point(475, 823)
        Me.ComboBox20.Name = "ComboBox20"
        Me.ComboBox20.Size = New System.Drawing.Size(200, 21)
        Me.ComboBox20.TabIndex = 82
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.SplitContainer5)
        Me.SplitContainer3.Panel2.Controls.Add(Me.SplitContainer4)
        Me.SplitContainer3.Location = New System.Drawing.Point(8, 2163)
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Size = New System.Drawing.Size(1150, 450)
        Me.SplitContainer3.SplitterDistance = 300
        Me.SplitContainer3.TabIndex = 154
        Me.SplitContainer3.Visible = False
        Me.SplitContainer3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'SplitContainer5
        '
        Me.SplitContainer5.Location = New System.Drawing.Point(4, 4)
        Me.SplitContainer5.Name = "SplitContainer5"
        Me.SplitContainer5.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer5.Size = New System.Drawing.Size(300, 450)
        Me.SplitContainer5.SplitterDistance = 220
        Me.SplitContainer5.TabIndex = 0
        Me.SplitContainer5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer5.Panel1.AutoScroll = True
        Me.SplitContainer5.Panel2.AutoScroll = True
        '
        'SplitContainer4
        '
        Me.SplitContainer4.Panel1.Controls.Add(Me.Panel68)
        Me.SplitContainer4.Panel1.Controls.Add(Me.Panel67)
        Me.SplitContainer4.Panel1.Controls.Add(Me.Panel13)
        Me.SplitContainer4.Panel1.Controls.Add(Me.Panel69)
        Me.SplitContainer4.Panel1.Controls.Add(Me.Panel73)
        Me.SplitContainer4.Panel1.Controls.Add(Me.Panel12)
        Me.SplitContainer4.Panel1.Controls.Add(Me.Panel65)
        Me.SplitContainer4.Panel1.Controls.Add(Me.Panel66)
        Me.SplitContainer4.Panel1.Controls.Add(Me.Panel44)
        Me.SplitContainer4.Panel2.Controls.Add(Me.DataGridView11)
        Me.SplitContainer4.Location = New System.Drawing.Point(4, 4)
        Me.SplitContainer4.Name = "SplitContainer4"
        Me.SplitContainer4.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer4.Size = New System.Drawing.Size(840, 450)
        Me.SplitContainer4.SplitterDistance = 40
        Me.SplitContainer4.TabIndex = 0
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'Panel68
        '
        Me.Panel68.Controls.Add(Me.Button46)
        Me.Panel68.Location = New System.Drawing.Point(4, 4)
        Me.Panel68.Name = "Panel68"
        Me.Panel68.Size = New System.Drawing.Size(87, 35)
        Me.Panel68.TabIndex = 0
        '
        'Panel67
        '
        Me.Panel67.Controls.Add(Me.DateTimePicker7)
        Me.Panel67.Location = New System.Drawing.Point(97, 4)
        Me.Panel67.Name = "Panel67"
        Me.Panel67.Size = New System.Drawing.Size(112, 32)
        Me.Panel67.TabIndex = 1
        '
        'Button46
        '
        Me.Button46.Location = New System.Drawing.Point(6, 4)
        Me.Button46.Name = "Button46"
        Me.Button46.Size = New System.Drawing.Size(75, 23)
        Me.Button46.TabIndex = 0
        Me.Button46.Text = "Cerrar"
        Me.Button46.UseVisualStyleBackColor = True
        '
        'Panel65
        '
        Me.Panel65.Controls.Add(Me.ComboBox13)
        Me.Panel65.Location = New System.Drawing.Point(878, 4)
        Me.Panel65.Name = "Panel65"
        Me.Panel65.Size = New System.Drawing.Size(162, 33)
        Me.Panel65.TabIndex = 6
        '
        'ComboBox13
        '
        Me.ComboBox13.FormattingEnabled = True
        Me.ComboBox13.Location = New System.Drawing.Point(6, 4)
        Me.ComboBox13.Name = "ComboBox13"
        Me.ComboBox13.Size = New System.Drawing.Size(150, 21)
        Me.ComboBox13.TabIndex = 0
        '
        'Panel66
        '
        Me.Panel66.Controls.Add(Me.Button45)
        Me.Panel66.Location = New System.Drawing.Point(1046, 4)
        Me.Panel66.Name = "Panel66"
        Me.Panel66.Size = New System.Drawing.Size(87, 35)
        Me.Panel66.TabIndex = 7
        '
        'Button45
        '
        Me.Button45.Location = New System.Drawing.Point(6, 4)
        Me.Button45.Name = "Button45"
        Me.Button45.Size = New System.Drawing.Size(75, 23)
        Me.Button45.TabIndex = 0
        Me.Button45.Text = "Button45"
        Me.Button45.UseVisualStyleBackColor = True
        Me.Button45.Visible = False
        '
        'Panel44
        '
        Me.Panel44.Controls.Add(Me.Button44)
        Me.Panel44.Location = New System.Drawing.Point(1139, 4)
        Me.Panel44.Name = "Panel44"
        Me.Panel44.Size = New System.Drawing.Size(87, 35)
        Me.Panel44.TabIndex = 8
        '
        'Panel13
        '
        Me.Panel13.Controls.Add(Me.TextBox96)
        Me.Panel13.Location = New System.Drawing.Point(215, 4)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(212, 32)
        Me.Panel13.TabIndex = 2
        '
        'DateTimePicker7
        '
        Me.DateTimePicker7.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker7.Location = New System.Drawing.Point(6, 4)
        Me.DateTimePicker7.Name = "DateTimePicker7"
        Me.DateTimePicker7.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker7.TabIndex = 0
        '
        'Panel12
        '
        Me.Panel12.Controls.Add(Me.Button47)
        Me.Panel12.Location = New System.Drawing.Point(779, 4)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(93, 35)
        Me.Panel12.TabIndex = 5
        '
        'Button44
        '
        Me.Button44.Location = New System.Drawing.Point(6, 4)
        Me.Button44.Name = "Button44"
        Me.Button44.Size = New System.Drawing.Size(75, 23)
        Me.Button44.TabIndex = 0
        Me.Button44.Text = "Button44"
        Me.Button44.UseVisualStyleBackColor = True
        Me.Button44.Visible = False
        '
        'DataGridView11
        '
        Me.DataGridView11.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.id_asunto, Me.id_not, Me.id_empleado, Me.id_subasunto, Me.id_linea, Me.existe_inc, Me.Nombre, Me.HR_n, Me.HR_e, Me.HCL_n, Me.HCL_e, Me.Impr_n, Me.Impr_e, Me.Grabar, Me.Nocturna, Me.Festiva, Me.Taller, Me.Admon, Me.Reten, Me.Cod_Impr, Me.Incidencia, Me.Validar, Me.T_Hr_n, Me.T_Hr_e, Me.T_Hcl_n, Me.T_Hcl_e, Me.tnp})
        Me.DataGridView11.Location = New System.Drawing.Point(4, 4)
        Me.DataGridView11.Name = "DataGridView11"
        Me.DataGridView11.Size = New System.Drawing.Size(600, 200)
        Me.DataGridView11.TabIndex = 0
        Me.DataGridView11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView11.AllowUserToAddRows = False
        '
        'Button47
        '
        Me.Button47.Location = New System.Drawing.Point(6, 4)
        Me.Button47.Name = "Button47"
        Me.Button47.Size = New System.Drawing.Size(81, 23)
        Me.Button47.TabIndex = 0
        Me.Button47.Text = "Conformar"
        Me.Button47.UseVisualStyleBackColor = True
        '
        'TextBox96
        '
        Me.TextBox96.Location = New System.Drawing.Point(6, 4)
        Me.TextBox96.Name = "TextBox96"
        Me.TextBox96.Size = New System.Drawing.Size(200, 20)
        Me.TextBox96.TabIndex = 0
        Me.TextBox96.ReadOnly = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(359, 962)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(110, 23)
        Me.Button2.TabIndex = 88
        Me.Button2.Text = "Grabar horas"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Panel69
        '
        Me.Panel69.Controls.Add(Me.TextBox102)
        Me.Panel69.Location = New System.Drawing.Point(433, 4)
        Me.Panel69.Name = "Panel69"
        Me.Panel69.Size = New System.Drawing.Size(72, 32)
        Me.Panel69.TabIndex = 3
        '
        'TextBox102
        '
        Me.TextBox102.Location = New System.Drawing.Point(6, 4)
        Me.TextBox102.Name = "TextBox102"
        Me.TextBox102.Size = New System.Drawing.Size(60, 20)
        Me.TextBox102.TabIndex = 0
        Me.TextBox102.ReadOnly = True
        '
        'Panel73
        '
        Me.Panel73.Controls.Add(Me.TextBox103)
        Me.Panel73.Location = New System.Drawing.Point(511, 4)
        Me.Panel73.Name = "Panel73"
        Me.Panel73.Size = New System.Drawing.Size(262, 32)
        Me.Panel73.TabIndex = 4
        '
        'TextBox103
        '
        Me.TextBox103.Location = New System.Drawing.Point(6, 4)
        Me.TextBox103.Name = "TextBox103"
        Me.TextBox103.Size = New System.Drawing.Size(250, 20)
        Me.TextBox103.TabIndex = 0
        Me.TextBox103.ReadOnly = True
        '
        'Button54
        '
        Me.Button54.Location = New System.Drawing.Point(620, 850)
        Me.Button54.Name = "Button54"
        Me.Button54.Size = New System.Drawing.Size(60, 23)
        Me.Button54.TabIndex = 85
        Me.Button54.Text = "Tnp's"
        Me.Button54.UseVisualStyleBackColor = True
        '
        'CheckBox24
        '
        Me.CheckBox24.AutoSize = True
        Me.CheckBox24.Location = New System.Drawing.Point(359, 853)
        Me.CheckBox24.Name = "CheckBox24"
        Me.CheckBox24.Size = New System.Drawing.Size(49, 17)
        Me.CheckBox24.TabIndex = 83
        Me.CheckBox24.Text = "TNP"
        Me.CheckBox24.UseVisualStyleBackColor = True
        '
        'ComboBox14
        '
        Me.ComboBox14.FormattingEnabled = True
        Me.ComboBox14.Location = New System.Drawing.Point(414, 850)
        Me.ComboBox14.Name = "ComboBox14"
        Me.ComboBox14.Size = New System.Drawing.Size(200, 21)
        Me.ComboBox14.TabIndex = 84
        '
        'id_asunto
        '
        Me.id_asunto.HeaderText = "id_asunto"
        Me.id_asunto.Name = "id_asunto"
        Me.id_asunto.Visible = False
        '
        'id_not
        '
        Me.id_not.HeaderText = "id_not"
        Me.id_not.Name = "id_not"
        Me.id_not.Visible = False
        '
        'id_empleado
        '
        Me.id_empleado.HeaderText = "id_empleado"
        Me.id_empleado.Name = "id_empleado"
        Me.id_empleado.Visible = False
        '
        'id_subasunto
        '
        Me.id_subasunto.HeaderText = "id_subasunto"
        Me.id_subasunto.Name = "id_subasunto"
        Me.id_subasunto.Visible = False
        '
        'id_linea
        '
        Me.id_linea.HeaderText = "id_linea"
        Me.id_linea.Name = "id_linea"
        Me.id_linea.Visible = False
        '
        'existe_inc
        '
        Me.existe_inc.HeaderText = "existe_inc"
        Me.existe_inc.Name = "existe_inc"
        Me.existe_inc.Visible = False
        '
        'Nombre
        '
        Me.Nombre.HeaderText = "Nombre"
        Me.Nombre.Name = "Nombre"
        '
        'HR_n
        '
        Me.HR_n.HeaderText = "HR N"
        Me.HR_n.Name = "HR_n"
        '
        'HR_e
        '
        Me.HR_e.HeaderText = "HR E"
        Me.HR_e.Name = "HR_e"
        '
        'HCL_n
        '
        Me.HCL_n.HeaderText = "HCL N"
        Me.HCL_n.Name = "HCL_n"
        '
        'HCL_e
        '
        Me.HCL_e.HeaderText = "HCL E"
        Me.HCL_e.Name = "HCL_e"
        '
        'Impr_n
        '
        Me.Impr_n.HeaderText = "Impr. N"
        Me.Impr_n.Name = "Impr_n"
        '
        'Impr_e
        '
        Me.Impr_e.HeaderText = "Impr. E"
        Me.Impr_e.Name = "Impr_e"
        '
        'Grabar
        '
        Me.Grabar.HeaderText = "Grabar"
        Me.Grabar.Name = "Grabar"
        '
        'Nocturna
        '
        Me.Nocturna.HeaderText = "Nocturna"
        Me.Nocturna.Name = "Nocturna"
        '
        'Festiva
        '
        Me.Festiva.HeaderText = "Festiva"
        Me.Festiva.Name = "Festiva"
        '
        'Taller
        '
        Me.Taller.HeaderText = "Taller"
        Me.Taller.Name = "Taller"
        '
        'Admon
        '
        Me.Admon.HeaderText = "Admón."
        Me.Admon.Name = "Admon"
        '
        'Reten
        '
        Me.Reten.HeaderText = "Retén"
        Me.Reten.Name = "Reten"
        '
        'Cod_Impr
        '
        Me.Cod_Impr.HeaderText = "Cód. improd."
        Me.Cod_Impr.Name = "Cod_Impr"
        '
        'Incidencia
        '
        Me.Incidencia.HeaderText = "Incidencia"
        Me.Incidencia.Name = "Incidencia"
        '
        'Validar
        '
        Me.Validar.HeaderText = "Validar"
        Me.Validar.Name = "Validar"
        '
        'T_Hr_n
        '
        Me.T_Hr_n.HeaderText = "Total HR N"
        Me.T_Hr_n.Name = "T_Hr_n"
        '
        'T_Hr_e
        '
        Me.T_Hr_e.HeaderText = "Total HR E"
        Me.T_Hr_e.Name = "T_Hr_e"
        '
        'T_Hcl_n
        '
        Me.T_Hcl_n.HeaderText = "Total HCL N"
        Me.T_Hcl_n.Name = "T_Hcl_n"
        '
        'T_Hcl_e
        '
        Me.T_Hcl_e.HeaderText = "Total HCL E"
        Me.T_Hcl_e.Name = "T_Hcl_e"
        '
        'tnp
        '
        Me.tnp.HeaderText = "TNP"
        Me.tnp.Name = "tnp"
        '
        'CheckBox26
        '
        Me.CheckBox26.AutoSize = True
        Me.CheckBox26.Location = New System.Drawing.Point(706, 616)
        Me.CheckBox26.Name = "CheckBox26"
        Me.CheckBox26.Size = New System.Drawing.Size(168, 17)
        Me.CheckBox26.TabIndex = 56
        Me.CheckBox26.Text = "Empleados de la obra"
        Me.CheckBox26.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TextBox94)
        Me.SplitContainer1.Panel2.Controls.Add(Me.CheckBox15)
        Me.SplitContainer1.Location = New System.Drawing.Point(8, 2057)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Size = New System.Drawing.Size(420, 100)
        Me.SplitContainer1.SplitterDistance = 312
        Me.SplitContainer1.TabIndex = 152
        Me.SplitContainer1.Visible = False
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer1.BackColor = System.Drawing.Color.LightYellow
        '
        'TextBox94
        '
        Me.TextBox94.Location = New System.Drawing.Point(4, 4)
        Me.TextBox94.Name = "TextBox94"
        Me.TextBox94.Size = New System.Drawing.Size(300, 80)
        Me.TextBox94.TabIndex = 0
        Me.TextBox94.Multiline = True
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(359, 799)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(110, 13)
        Me.Label9.TabIndex = 79
        Me.Label9.Text = "Tipo hora cliente"
        '
        'Panel1
        '
        Me.Panel1.Location = New System.Drawing.Point(8, 8)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(330, 150)
        Me.Panel1.TabIndex = 0
        Me.Panel1.AutoScroll = True
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'Panel2
        '
        Me.Panel2.Location = New System.Drawing.Point(8, 164)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(330, 150)
        Me.Panel2.TabIndex = 1
        Me.Panel2.AutoScroll = True
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'Button48
        '
        Me.Button48.Location = New System.Drawing.Point(1258, 930)
        Me.Button48.Name = "Button48"
        Me.Button48.Size = New System.Drawing.Size(120, 23)
        Me.Button48.TabIndex = 136
        Me.Button48.Text = "Cybenor"
        Me.Button48.UseVisualStyleBackColor = True
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Location = New System.Drawing.Point(434, 2057)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Size = New System.Drawing.Size(200, 100)
        Me.SplitContainer2.SplitterDistance = 95
        Me.SplitContainer2.TabIndex = 153
        Me.SplitContainer2.Visible = False
        '
        'CheckBox15
        '
        Me.CheckBox15.AutoSize = True
        Me.CheckBox15.Location = New System.Drawing.Point(4, 7)
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox15.Size = New System.Drawing.Size(56, 17)
        Me.CheckBox15.TabIndex = 0
        Me.CheckBox15.Text = "LOTO"
        Me.CheckBox15.UseVisualStyleBackColor = True
        '
        'CheckBox16
        '
        Me.CheckBox16.AutoSize = True
        Me.CheckBox16.Location = New System.Drawing.Point(359, 64)
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox16.Size = New System.Drawing.Size(126, 17)
        Me.CheckBox16.TabIndex = 16
        Me.CheckBox16.Text = "Conceptos tipo"
        Me.CheckBox16.UseVisualStyleBackColor = True
        '
        'Button49
        '
        Me.Button49.Location = New System.Drawing.Point(491, 61)
        Me.Button49.Name = "Button49"
        Me.Button49.Size = New System.Drawing.Size(60, 23)
        Me.Button49.TabIndex = 17
        Me.Button49.Text = "Añadir"
        Me.Button49.UseVisualStyleBackColor = True
        Me.Button49.Enabled = False
        '
        'ComboBox7
        '
        Me.ComboBox7.FormattingEnabled = True
        Me.ComboBox7.Location = New System.Drawing.Point(440, 35)
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox7.Size = New System.Drawing.Size(300, 21)
        Me.ComboBox7.TabIndex = 155
        Me.ComboBox7.Visible = False
        '
        'Button50
        '
        Me.Button50.Location = New System.Drawing.Point(557, 61)
        Me.Button50.Name = "Button50"
        Me.Button50.Size = New System.Drawing.Size(60, 23)
        Me.Button50.TabIndex = 18
        Me.Button50.Text = "Borrar"
        Me.Button50.UseVisualStyleBackColor = True
        Me.Button50.Enabled = False
        '
        'Button51
        '
        Me.Button51.Location = New System.Drawing.Point(623, 61)
        Me.Button51.Name = "Button51"
        Me.Button51.Size = New System.Drawing.Size(60, 23)
        Me.Button51.TabIndex = 19
        Me.Button51.Text = "Editar"
        Me.Button51.UseVisualStyleBackColor = True
        Me.Button51.Enabled = False
        '
        'CheckBox17
        '
        Me.CheckBox17.AutoSize = True
        Me.CheckBox17.Location = New System.Drawing.Point(235, 116)
        Me.CheckBox17.Name = "CheckBox17"
        Me.CheckBox17.Size = New System.Drawing.Size(105, 17)
        Me.CheckBox17.TabIndex = 12
        Me.CheckBox17.Text = "Certificado"
        Me.CheckBox17.UseVisualStyleBackColor = True
        '
        'CheckBox18
        '
        Me.CheckBox18.AutoSize = True
        Me.CheckBox18.Location = New System.Drawing.Point(103, 116)
        Me.CheckBox18.Name = "CheckBox18"
        Me.CheckBox18.Size = New System.Drawing.Size(126, 17)
        Me.CheckBox18.TabIndex = 11
        Me.CheckBox18.Text = "Previsto a fin"
        Me.CheckBox18.UseVisualStyleBackColor = True
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Location = New System.Drawing.Point(359, 773)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(147, 17)
        Me.CheckBox6.TabIndex = 74
        Me.CheckBox6.Text = "No proponer horas"
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'ListBox3
        '
        Me.ListBox3.FormattingEnabled = True
        Me.ListBox3.Location = New System.Drawing.Point(701, 991)
        Me.ListBox3.Name = "ListBox3"
        Me.ListBox3.Size = New System.Drawing.Size(165, 82)
        Me.ListBox3.TabIndex = 94
        '
        'ListBox2
        '
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.Location = New System.Drawing.Point(530, 991)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(165, 82)
        Me.ListBox2.TabIndex = 93
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(695, 770)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(55, 20)
        Me.TextBox4.TabIndex = 78
        Me.TextBox4.ReadOnly = True
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(573, 770)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(55, 20)
        Me.TextBox5.TabIndex = 76
        Me.TextBox5.ReadOnly = True
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(634, 770)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(55, 20)
        Me.TextBox3.TabIndex = 77
        Me.TextBox3.ReadOnly = True
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(512, 770)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(55, 20)
        Me.TextBox2.TabIndex = 75
        Me.TextBox2.ReadOnly = True
        '
        'TextBox36
        '
        Me.TextBox36.Location = New System.Drawing.Point(706, 558)
        Me.TextBox36.Name = "TextBox36"
        Me.TextBox36.Size = New System.Drawing.Size(60, 20)
        Me.TextBox36.TabIndex = 48
        Me.TextBox36.ReadOnly = True
        '
        'TextBox35
        '
        Me.TextBox35.Location = New System.Drawing.Point(611, 587)
        Me.TextBox35.Name = "TextBox35"
        Me.TextBox35.Size = New System.Drawing.Size(110, 20)
        Me.TextBox35.TabIndex = 52
        Me.TextBox35.ReadOnly = True
        '
        'TextBox34
        '
        Me.TextBox34.Location = New System.Drawing.Point(495, 587)
        Me.TextBox34.Name = "TextBox34"
        Me.TextBox34.Size = New System.Drawing.Size(110, 20)
        Me.TextBox34.TabIndex = 51
        Me.TextBox34.ReadOnly = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(655, 8)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(40, 20)
        Me.TextBox1.TabIndex = 11
        '
        'ComboBox16
        '
        Me.ComboBox16.FormattingEnabled = True
        Me.ComboBox16.Location = New System.Drawing.Point(460, 558)
        Me.ComboBox16.Name = "ComboBox16"
        Me.ComboBox16.Size = New System.Drawing.Size(240, 21)
        Me.ComboBox16.TabIndex = 47
        '
        'ToolTip1
        '
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(1162, 346)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(120, 23)
        Me.Button9.TabIndex = 122
        Me.Button9.Text = "Guardar certificado"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(1006, 346)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(150, 23)
        Me.Button8.TabIndex = 121
        Me.Button8.Text = "Guardar previsto a fin"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(880, 346)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(120, 23)
        Me.Button4.TabIndex = 120
        Me.Button4.Text = "Guardar ejecutado"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(1258, 317)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(120, 23)
        Me.Button5.TabIndex = 119
        Me.Button5.Text = "Eliminar línea"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(880, 61)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(130, 23)
        Me.Button6.TabIndex = 106
        Me.Button6.Text = "Añadir ejecutado"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'TextBox15
        '
        Me.TextBox15.Location = New System.Drawing.Point(1332, 291)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Size = New System.Drawing.Size(80, 20)
        Me.TextBox15.TabIndex = 115
        Me.TextBox15.ReadOnly = True
        '
        'TextBox14
        '
        Me.TextBox14.Location = New System.Drawing.Point(1155, 291)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(80, 20)
        Me.TextBox14.TabIndex = 113
        Me.TextBox14.ReadOnly = True
        '
        'TextBox13
        '
        Me.TextBox13.Location = New System.Drawing.Point(957, 291)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(80, 20)
        Me.TextBox13.TabIndex = 111
        Me.TextBox13.ReadOnly = True
        '
        'TextBox12
        '
        Me.TextBox12.Location = New System.Drawing.Point(440, 35)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(300, 20)
        Me.TextBox12.TabIndex = 15
        '
        'TextBox11
        '
        Me.TextBox11.Location = New System.Drawing.Point(1207, 35)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(90, 20)
        Me.TextBox11.TabIndex = 105
        Me.TextBox11.ReadOnly = True
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(1082, 35)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(70, 20)
        Me.TextBox7.TabIndex = 103
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(1241, 294)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(85, 13)
        Me.Label42.TabIndex = 114
        Me.Label42.Text = "Certificado"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(1043, 294)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(106, 13)
        Me.Label41.TabIndex = 112
        Me.Label41.Text = "Previsto a fin"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(880, 294)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(71, 13)
        Me.Label40.TabIndex = 110
        Me.Label40.Text = "Ejecutado"
        '
        'DataGridView2
        '
        Me.DataGridView2.Location = New System.Drawing.Point(880, 115)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.Size = New System.Drawing.Size(495, 170)
        Me.DataGridView2.TabIndex = 109
        Me.DataGridView2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(1158, 38)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(43, 13)
        Me.Label39.TabIndex = 104
        Me.Label39.Text = "Total"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(1026, 38)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(50, 13)
        Me.Label38.TabIndex = 102
        Me.Label38.Text = "Precio"
        '
        'ComboBox12
        '
        Me.ComboBox12.FormattingEnabled = True
        Me.ComboBox12.Location = New System.Drawing.Point(991, 8)
        Me.ComboBox12.Name = "ComboBox12"
        Me.ComboBox12.Size = New System.Drawing.Size(330, 21)
        Me.ComboBox12.TabIndex = 98
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(880, 38)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(64, 13)
        Me.Label37.TabIndex = 100
        Me.Label37.Text = "Cantidad"
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(880, 11)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(105, 13)
        Me.Label36.TabIndex = 97
        Me.Label36.Text = "Línea de contrato"
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(192, 46)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(109, 23)
        Me.Button7.TabIndex = 4
        Me.Button7.Text = "Generar parte"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(6, 184)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(88, 23)
        Me.Button10.TabIndex = 7
        Me.Button10.Text = "Certificar"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.RadioButton2)
        Me.GroupBox3.Controls.Add(Me.RadioButton6)
        Me.GroupBox3.Controls.Add(Me.RadioButton7)
        Me.GroupBox3.Controls.Add(Me.ComboBox2)
        Me.GroupBox3.Controls.Add(Me.Button7)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 1028)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(307, 77)
        Me.GroupBox3.TabIndex = 6
        Me.GroupBox3.Text = "Parte Norravex"
        Me.GroupBox3.TabStop = False
        '
        'RadioButton7
        '
        Me.RadioButton7.AutoSize = True
        Me.RadioButton7.Location = New System.Drawing.Point(144, 23)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Size = New System.Drawing.Size(98, 17)
        Me.RadioButton7.TabIndex = 2
        Me.RadioButton7.Text = "Supervisor"
        Me.RadioButton7.UseVisualStyleBackColor = True
        '
        'RadioButton6
        '
        Me.RadioButton6.AutoSize = True
        Me.RadioButton6.Location = New System.Drawing.Point(75, 23)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(63, 17)
        Me.RadioButton6.TabIndex = 1
        Me.RadioButton6.Text = "Nº OT"
        Me.RadioButton6.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(6, 23)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(63, 17)
        Me.RadioButton2.TabIndex = 0
        Me.RadioButton2.Text = "Fecha"
        Me.RadioButton2.UseVisualStyleBackColor = True
        Me.RadioButton2.Checked = True
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(6, 46)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(180, 21)
        Me.ComboBox2.TabIndex = 3
        Me.ComboBox2.Enabled = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.RadioButton9)
        Me.GroupBox4.Controls.Add(Me.RadioButton10)
        Me.GroupBox4.Controls.Add(Me.RadioButton5)
        Me.GroupBox4.Controls.Add(Me.GroupBox2)
        Me.GroupBox4.Controls.Add(Me.TextBox77)
        Me.GroupBox4.Controls.Add(Me.Button30)
        Me.GroupBox4.Controls.Add(Me.Button29)
        Me.GroupBox4.Controls.Add(Me.Button10)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 1111)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(329, 215)
        Me.GroupBox4.TabIndex = 7
        Me.GroupBox4.Text = "Certificación"
        Me.GroupBox4.TabStop = False
        '
        'RadioButton9
        '
        Me.RadioButton9.AutoSize = True
        Me.RadioButton9.Location = New System.Drawing.Point(6, 23)
        Me.RadioButton9.Name = "RadioButton9"
        Me.RadioButton9.Size = New System.Drawing.Size(91, 17)
        Me.RadioButton9.TabIndex = 0
        Me.RadioButton9.Text = "Fecha Fin"
        Me.RadioButton9.UseVisualStyleBackColor = True
        Me.RadioButton9.Checked = True
        '
        'RadioButton10
        '
        Me.RadioButton10.AutoSize = True
        Me.RadioButton10.Location = New System.Drawing.Point(103, 23)
        Me.RadioButton10.Name = "RadioButton10"
        Me.RadioButton10.Size = New System.Drawing.Size(63, 17)
        Me.RadioButton10.TabIndex = 1
        Me.RadioButton10.Text = "Nº OT"
        Me.RadioButton10.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.Location = New System.Drawing.Point(880, 404)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(495, 150)
        Me.DataGridView1.TabIndex = 125
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(627, 116)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(80, 20)
        Me.TextBox9.TabIndex = 30
        Me.TextBox9.ReadOnly = True
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(531, 119)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(90, 13)
        Me.Label8.TabIndex = 29
        Me.Label8.Text = "Horas/cliente"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label15)
        Me.GroupBox5.Controls.Add(Me.TextBox21)
        Me.GroupBox5.Controls.Add(Me.Label16)
        Me.GroupBox5.Controls.Add(Me.TextBox22)
        Me.GroupBox5.Controls.Add(Me.Label17)
        Me.GroupBox5.Controls.Add(Me.TextBox23)
        Me.GroupBox5.Controls.Add(Me.Label19)
        Me.GroupBox5.Controls.Add(Me.TextBox24)
        Me.GroupBox5.Controls.Add(Me.Label84)
        Me.GroupBox5.Controls.Add(Me.RadioButton13)
        Me.GroupBox5.Controls.Add(Me.RadioButton14)
        Me.GroupBox5.Controls.Add(Me.RadioButton15)
        Me.GroupBox5.Controls.Add(Me.Label83)
        Me.GroupBox5.Controls.Add(Me.Label85)
        Me.GroupBox5.Controls.Add(Me.Label86)
        Me.GroupBox5.Controls.Add(Me.Label78)
        Me.GroupBox5.Controls.Add(Me.TextBox87)
        Me.GroupBox5.Controls.Add(Me.TextBox88)
        Me.GroupBox5.Controls.Add(Me.Label79)
        Me.GroupBox5.Controls.Add(Me.TextBox92)
        Me.GroupBox5.Controls.Add(Me.TextBox91)
        Me.GroupBox5.Controls.Add(Me.Label80)
        Me.GroupBox5.Controls.Add(Me.TextBox89)
        Me.GroupBox5.Controls.Add(Me.TextBox93)
        Me.GroupBox5.Location = New System.Drawing.Point(359, 224)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(400, 222)
        Me.GroupBox5.TabIndex = 44
        Me.GroupBox5.Text = "Datos de la OT y horas del preciario"
        Me.GroupBox5.TabStop = False
        '
        'TextBox24
        '
        Me.TextBox24.Location = New System.Drawing.Point(314, 46)
        Me.TextBox24.Name = "TextBox24"
        Me.TextBox24.Size = New System.Drawing.Size(80, 20)
        Me.TextBox24.TabIndex = 7
        Me.TextBox24.ReadOnly = True
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(203, 49)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(105, 13)
        Me.Label19.TabIndex = 6
        Me.Label19.Text = "Días sin actividad"
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(701, 11)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(30, 13)
        Me.Label18.TabIndex = 12
        Me.Label18.Text = ""
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        '
        'TextBox23
        '
        Me.TextBox23.Location = New System.Drawing.Point(117, 46)
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.Size = New System.Drawing.Size(80, 20)
        Me.TextBox23.TabIndex = 5
        Me.TextBox23.ReadOnly = True
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(6, 49)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(105, 13)
        Me.Label17.TabIndex = 4
        Me.Label17.Text = "Última actividad"
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'TextBox22
        '
        Me.TextBox22.Location = New System.Drawing.Point(314, 20)
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.Size = New System.Drawing.Size(80, 20)
        Me.TextBox22.TabIndex = 3
        Me.TextBox22.ReadOnly = True
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(203, 23)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(105, 13)
        Me.Label16.TabIndex = 2
        Me.Label16.Text = "Fecha fin"
        '
        'TextBox21
        '
        Me.TextBox21.Location = New System.Drawing.Point(117, 20)
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Size = New System.Drawing.Size(80, 20)
        Me.TextBox21.TabIndex = 1
        Me.TextBox21.ReadOnly = True
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(6, 23)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(105, 13)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Fecha inicio"
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.Label12)
        Me.GroupBox11.Controls.Add(Me.TextBox20)
        Me.GroupBox11.Controls.Add(Me.TextBox17)
        Me.GroupBox11.Controls.Add(Me.Label13)
        Me.GroupBox11.Controls.Add(Me.TextBox19)
        Me.GroupBox11.Controls.Add(Me.TextBox16)
        Me.GroupBox11.Controls.Add(Me.Label14)
        Me.GroupBox11.Controls.Add(Me.TextBox18)
        Me.GroupBox11.Controls.Add(Me.TextBox10)
        Me.GroupBox11.Location = New System.Drawing.Point(359, 452)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(254, 100)
        Me.GroupBox11.TabIndex = 45
        Me.GroupBox11.Text = "Importe por hora (prevista / real)"
        Me.GroupBox11.TabStop = False
        '
        'TextBox18
        '
        Me.TextBox18.Location = New System.Drawing.Point(102, 72)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Size = New System.Drawing.Size(70, 20)
        Me.TextBox18.TabIndex = 7
        Me.TextBox18.ReadOnly = True
        '
        'TextBox19
        '
        Me.TextBox19.Location = New System.Drawing.Point(102, 46)
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Size = New System.Drawing.Size(70, 20)
        Me.TextBox19.TabIndex = 4
        Me.TextBox19.ReadOnly = True
        '
        'TextBox20
        '
        Me.TextBox20.Location = New System.Drawing.Point(102, 20)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Size = New System.Drawing.Size(70, 20)
        Me.TextBox20.TabIndex = 1
        Me.TextBox20.ReadOnly = True
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(6, 23)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(90, 13)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Ejecutado"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(6, 49)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(90, 13)
        Me.Label13.TabIndex = 3
        Me.Label13.Text = "Previsto a fin"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(6, 75)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(90, 13)
        Me.Label14.TabIndex = 6
        Me.Label14.Text = "Certificado"
        '
        'TextBox10
        '
        Me.TextBox10.Location = New System.Drawing.Point(178, 72)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(70, 20)
        Me.TextBox10.TabIndex = 8
        Me.TextBox10.ReadOnly = True
        '
        'TextBox16
        '
        Me.TextBox16.Location = New System.Drawing.Point(178, 46)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Size = New System.Drawing.Size(70, 20)
        Me.TextBox16.TabIndex = 5
        Me.TextBox16.ReadOnly = True
        '
        'TextBox17
        '
        Me.TextBox17.Location = New System.Drawing.Point(178, 20)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Size = New System.Drawing.Size(70, 20)
        Me.TextBox17.TabIndex = 2
        Me.TextBox17.ReadOnly = True
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.RadioButton1)
        Me.GroupBox12.Controls.Add(Me.RadioButton3)
        Me.GroupBox12.Controls.Add(Me.RadioButton4)
        Me.GroupBox12.Controls.Add(Me.Label23)
        Me.GroupBox12.Controls.Add(Me.TextBox8)
        Me.GroupBox12.Controls.Add(Me.Label26)
        Me.GroupBox12.Controls.Add(Me.Label27)
        Me.GroupBox12.Controls.Add(Me.Label30)
        Me.GroupBox12.Controls.Add(Me.Label21)
        Me.GroupBox12.Controls.Add(Me.TextBox27)
        Me.GroupBox12.Controls.Add(Me.TextBox41)
        Me.GroupBox12.Controls.Add(Me.TextBox28)
        Me.GroupBox12.Controls.Add(Me.Label22)
        Me.GroupBox12.Controls.Add(Me.TextBox29)
        Me.GroupBox12.Controls.Add(Me.TextBox42)
        Me.GroupBox12.Controls.Add(Me.TextBox30)
        Me.GroupBox12.Controls.Add(Me.Label25)
        Me.GroupBox12.Controls.Add(Me.TextBox38)
        Me.GroupBox12.Controls.Add(Me.TextBox45)
        Me.GroupBox12.Controls.Add(Me.TextBox39)
        Me.GroupBox12.Controls.Add(Me.Label24)
        Me.GroupBox12.Controls.Add(Me.TextBox33)
        Me.GroupBox12.Controls.Add(Me.TextBox44)
        Me.GroupBox12.Controls.Add(Me.TextBox37)
        Me.GroupBox12.Controls.Add(Me.Label29)
        Me.GroupBox12.Controls.Add(Me.TextBox47)
        Me.GroupBox12.Controls.Add(Me.TextBox31)
        Me.GroupBox12.Controls.Add(Me.TextBox48)
        Me.GroupBox12.Controls.Add(Me.Label28)
        Me.GroupBox12.Controls.Add(Me.TextBox43)
        Me.GroupBox12.Controls.Add(Me.TextBox32)
        Me.GroupBox12.Controls.Add(Me.TextBox46)
        Me.GroupBox12.Controls.Add(Me.Label20)
        Me.GroupBox12.Controls.Add(Me.TextBox26)
        Me.GroupBox12.Controls.Add(Me.TextBox40)
        Me.GroupBox12.Controls.Add(Me.TextBox25)
        Me.GroupBox12.Controls.Add(Me.Label31)
        Me.GroupBox12.Location = New System.Drawing.Point(8, 320)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(345, 300)
        Me.GroupBox12.TabIndex = 2
        Me.GroupBox12.Text = "Resumen del asunto (doble clic: actualizar)"
        Me.GroupBox12.TabStop = False
        '
        'TextBox45
        '
        Me.TextBox45.Location = New System.Drawing.Point(168, 146)
        Me.TextBox45.Name = "TextBox45"
        Me.TextBox45.Size = New System.Drawing.Size(70, 20)
        Me.TextBox45.TabIndex = 18
        Me.TextBox45.ReadOnly = True
        Me.TextBox45.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox44
        '
        Me.TextBox44.Location = New System.Drawing.Point(168, 172)
        Me.TextBox44.Name = "TextBox44"
        Me.TextBox44.Size = New System.Drawing.Size(70, 20)
        Me.TextBox44.TabIndex = 22
        Me.TextBox44.ReadOnly = True
        Me.TextBox44.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox42
        '
        Me.TextBox42.Location = New System.Drawing.Point(168, 120)
        Me.TextBox42.Name = "TextBox42"
        Me.TextBox42.Size = New System.Drawing.Size(70, 20)
        Me.TextBox42.TabIndex = 14
        Me.TextBox42.ReadOnly = True
        Me.TextBox42.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox41
        '
        Me.TextBox41.Location = New System.Drawing.Point(168, 94)
        Me.TextBox41.Name = "TextBox41"
        Me.TextBox41.Size = New System.Drawing.Size(70, 20)
        Me.TextBox41.TabIndex = 10
        Me.TextBox41.ReadOnly = True
        Me.TextBox41.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox40
        '
        Me.TextBox40.Location = New System.Drawing.Point(168, 250)
        Me.TextBox40.Name = "TextBox40"
        Me.TextBox40.Size = New System.Drawing.Size(70, 20)
        Me.TextBox40.TabIndex = 34
        Me.TextBox40.ReadOnly = True
        Me.TextBox40.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(6, 49)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(80, 13)
        Me.Label23.TabIndex = 3
        Me.Label23.Text = "€/hora"
        '
        'TextBox33
        '
        Me.TextBox33.Location = New System.Drawing.Point(92, 172)
        Me.TextBox33.Name = "TextBox33"
        Me.TextBox33.Size = New System.Drawing.Size(70, 20)
        Me.TextBox33.TabIndex = 21
        Me.TextBox33.ReadOnly = True
        Me.TextBox33.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox37
        '
        Me.TextBox37.Location = New System.Drawing.Point(244, 172)
        Me.TextBox37.Name = "TextBox37"
        Me.TextBox37.Size = New System.Drawing.Size(95, 20)
        Me.TextBox37.TabIndex = 23
        Me.TextBox37.ReadOnly = True
        Me.TextBox37.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(6, 175)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(80, 13)
        Me.Label24.TabIndex = 20
        Me.Label24.Text = "Certificadas"
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label24.ForeColor = System.Drawing.Color.Navy
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(359, 616)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(95, 13)
        Me.Label3.TabIndex = 54
        Me.Label3.Text = "Jefe de equipo"
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label3.ForeColor = System.Drawing.Color.Navy
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(359, 11)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(75, 13)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Nº OT"
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label7.ForeColor = System.Drawing.Color.Navy
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(359, 747)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(95, 13)
        Me.Label33.TabIndex = 71
        Me.Label33.Text = "Improd. N / E"
        '
        'Label56
        '
        Me.Label56.Location = New System.Drawing.Point(359, 826)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(110, 13)
        Me.Label56.TabIndex = 81
        Me.Label56.Text = "Cód. improductivo"
        '
        'Label61
        '
        Me.Label61.Location = New System.Drawing.Point(359, 561)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(95, 13)
        Me.Label61.TabIndex = 46
        Me.Label61.Text = "Empleado"
        Me.Label61.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label61.ForeColor = System.Drawing.Color.Navy
        '
        'Label65
        '
        Me.Label65.Location = New System.Drawing.Point(618, 721)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(95, 13)
        Me.Label65.TabIndex = 68
        Me.Label65.Text = "H. cliente N / E"
        '
        'Label66
        '
        Me.Label66.Location = New System.Drawing.Point(359, 721)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(95, 13)
        Me.Label66.TabIndex = 65
        Me.Label66.Text = "Horas N / E"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(359, 195)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(95, 23)
        Me.Button1.TabIndex = 39
        Me.Button1.Text = "Inicio = día"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(772, 558)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(102, 23)
        Me.Button3.TabIndex = 49
        Me.Button3.Text = "Sale de obra"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Form_Produccion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1370, 840)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.SplitContainer3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.GroupBox12)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Button20)
        Me.Controls.Add(Me.GroupBox14)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.ComboBox5)
        Me.Controls.Add(Me.Label53)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label71)
        Me.Controls.Add(Me.Label58)
        Me.Controls.Add(Me.TextBox12)
        Me.Controls.Add(Me.CheckBox16)
        Me.Controls.Add(Me.Button49)
        Me.Controls.Add(Me.Button50)
        Me.Controls.Add(Me.Button51)
        Me.Controls.Add(Me.Button37)
        Me.Controls.Add(Me.Label54)
        Me.Controls.Add(Me.TextBox74)
        Me.Controls.Add(Me.Label55)
        Me.Controls.Add(Me.TextBox75)
        Me.Controls.Add(Me.Label57)
        Me.Controls.Add(Me.TextBox76)
        Me.Controls.Add(Me.Label64)
        Me.Controls.Add(Me.TextBox78)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.TextBox9)
        Me.Controls.Add(Me.Label52)
        Me.Controls.Add(Me.TextBox73)
        Me.Controls.Add(Me.Label73)
        Me.Controls.Add(Me.TextBox82)
        Me.Controls.Add(Me.Label70)
        Me.Controls.Add(Me.ComboBox3)
        Me.Controls.Add(Me.Label72)
        Me.Controls.Add(Me.TextBox81)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button15)
        Me.Controls.Add(Me.Button34)
        Me.Controls.Add(Me.Button24)
        Me.Controls.Add(Me.Button25)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox11)
        Me.Controls.Add(Me.Label61)
        Me.Controls.Add(Me.ComboBox16)
        Me.Controls.Add(Me.TextBox36)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Label69)
        Me.Controls.Add(Me.TextBox34)
        Me.Controls.Add(Me.TextBox35)
        Me.Controls.Add(Me.CheckBox11)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.CheckBox26)
        Me.Controls.Add(Me.Label75)
        Me.Controls.Add(Me.DateTimePicker1)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.CheckBox4)
        Me.Controls.Add(Me.CheckBox5)
        Me.Controls.Add(Me.CheckBox3)
        Me.Controls.Add(Me.CheckBox20)
        Me.Controls.Add(Me.CheckBox7)
        Me.Controls.Add(Me.Label66)
        Me.Controls.Add(Me.NumericUpDown1)
        Me.Controls.Add(Me.NumericUpDown4)
        Me.Controls.Add(Me.Label65)
        Me.Controls.Add(Me.NumericUpDown2)
        Me.Controls.Add(Me.NumericUpDown3)
        Me.Controls.Add(Me.Label33)
        Me.Controls.Add(Me.NumericUpDown6)
        Me.Controls.Add(Me.NumericUpDown5)
        Me.Controls.Add(Me.CheckBox6)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.ComboBox19)
        Me.Controls.Add(Me.Label56)
        Me.Controls.Add(Me.ComboBox20)
        Me.Controls.Add(Me.CheckBox24)
        Me.Controls.Add(Me.ComboBox14)
        Me.Controls.Add(Me.Button54)
        Me.Controls.Add(Me.GroupBox13)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.TextBox6)
        Me.Controls.Add(Me.Button28)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.ListBox2)
        Me.Controls.Add(Me.ListBox3)
        Me.Controls.Add(Me.Label59)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Label36)
        Me.Controls.Add(Me.ComboBox12)
        Me.Controls.Add(Me.Label74)
        Me.Controls.Add(Me.Label37)
        Me.Controls.Add(Me.NumericUpDown7)
        Me.Controls.Add(Me.Label38)
        Me.Controls.Add(Me.TextBox7)
        Me.Controls.Add(Me.Label39)
        Me.Controls.Add(Me.TextBox11)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button87)
        Me.Controls.Add(Me.GroupBox16)
        Me.Controls.Add(Me.DataGridView2)
        Me.Controls.Add(Me.Label40)
        Me.Controls.Add(Me.TextBox13)
        Me.Controls.Add(Me.Label41)
        Me.Controls.Add(Me.TextBox14)
        Me.Controls.Add(Me.Label42)
        Me.Controls.Add(Me.TextBox15)
        Me.Controls.Add(Me.Button88)
        Me.Controls.Add(Me.Button38)
        Me.Controls.Add(Me.Button40)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button39)
        Me.Controls.Add(Me.Button41)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.DataGridView3)
        Me.Controls.Add(Me.Button12)
        Me.Controls.Add(Me.Button13)
        Me.Controls.Add(Me.Button14)
        Me.Controls.Add(Me.Button53)
        Me.Controls.Add(Me.Button35)
        Me.Controls.Add(Me.DataGridView4)
        Me.Controls.Add(Me.Button32)
        Me.Controls.Add(Me.Button42)
        Me.Controls.Add(Me.Button43)
        Me.Controls.Add(Me.Button48)
        Me.Controls.Add(Me.Button21)
        Me.Controls.Add(Me.DataGridView6)
        Me.Controls.Add(Me.DataGridView8)
        Me.Controls.Add(Me.Label77)
        Me.Controls.Add(Me.TextBox84)
        Me.Controls.Add(Me.TextBox85)
        Me.Controls.Add(Me.CheckBox14)
        Me.Controls.Add(Me.CheckBox13)
        Me.Controls.Add(Me.Button36)
        Me.Controls.Add(Me.Panel8)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.SplitContainer2)
        Me.Controls.Add(Me.ComboBox7)
        Me.AutoScroll = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Producción"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Name = "Form_Produccion"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel73.ResumeLayout(False)
        Me.Panel73.PerformLayout()
        Me.Panel69.ResumeLayout(False)
        Me.Panel69.PerformLayout()
        Me.Panel12.ResumeLayout(False)
        Me.Panel12.PerformLayout()
        Me.Panel13.ResumeLayout(False)
        Me.Panel13.PerformLayout()
        Me.Panel44.ResumeLayout(False)
        Me.Panel44.PerformLayout()
        Me.Panel66.ResumeLayout(False)
        Me.Panel66.PerformLayout()
        Me.Panel65.ResumeLayout(False)
        Me.Panel65.PerformLayout()
        Me.Panel67.ResumeLayout(False)
        Me.Panel67.PerformLayout()
        Me.Panel68.ResumeLayout(False)
        Me.Panel68.PerformLayout()
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        Me.SplitContainer4.ResumeLayout(False)
        Me.SplitContainer5.Panel1.ResumeLayout(False)
        Me.SplitContainer5.Panel2.ResumeLayout(False)
        Me.SplitContainer5.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ComboBox16 As ComboBox
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents Button9 As Button
    Friend WithEvents Button8 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents Button5 As Button
    Friend WithEvents Button6 As Button
    Friend WithEvents TextBox15 As TextBox
    Friend WithEvents TextBox14 As TextBox
    Friend WithEvents TextBox13 As TextBox
    Friend WithEvents TextBox12 As TextBox
    Friend WithEvents TextBox11 As TextBox
    Friend WithEvents TextBox7 As TextBox
    Friend WithEvents Label42 As Label
    Friend WithEvents Label41 As Label
    Friend WithEvents Label40 As Label
    Friend WithEvents DataGridView2 As DataGridView
    Friend WithEvents Label39 As Label
    Friend WithEvents Label38 As Label
    Friend WithEvents ComboBox12 As ComboBox
    Friend WithEvents Label37 As Label
    Friend WithEvents Label36 As Label
    Friend WithEvents Button7 As Button
    Friend WithEvents Button10 As Button
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents RadioButton7 As RadioButton
    Friend WithEvents RadioButton6 As RadioButton
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents ComboBox2 As ComboBox
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents RadioButton9 As RadioButton
    Friend WithEvents RadioButton10 As RadioButton
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents TextBox9 As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents TextBox24 As TextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents TextBox23 As TextBox
    Friend WithEvents Label17 As Label
    Friend WithEvents TextBox22 As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents TextBox21 As TextBox
    Friend WithEvents Label15 As Label
    Friend WithEvents GroupBox11 As GroupBox
    Friend WithEvents TextBox18 As TextBox
    Friend WithEvents TextBox19 As TextBox
    Friend WithEvents TextBox20 As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents TextBox10 As TextBox
    Friend WithEvents TextBox16 As TextBox
    Friend WithEvents TextBox17 As TextBox
    Friend WithEvents GroupBox12 As GroupBox
    Friend WithEvents TextBox45 As TextBox
    Friend WithEvents TextBox44 As TextBox
    Friend WithEvents TextBox42 As TextBox
    Friend WithEvents TextBox41 As TextBox
    Friend WithEvents TextBox40 As TextBox
    Friend WithEvents Label23 As Label
    Friend WithEvents TextBox33 As TextBox
    Friend WithEvents TextBox37 As TextBox
    Friend WithEvents Label24 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label33 As Label
    Friend WithEvents Label56 As Label
    Friend WithEvents Label61 As Label
    Friend WithEvents Label65 As Label
    Friend WithEvents Label66 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents Button3 As Button
End Class
