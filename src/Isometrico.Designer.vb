Partial Class Isometrico
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.ComboBox6 = New System.Windows.Forms.ComboBox()
        Me.ComboBox7 = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ComboBox13 = New System.Windows.Forms.ComboBox()
        Me.ComboBox12 = New System.Windows.Forms.ComboBox()
        Me.ComboBox11 = New System.Windows.Forms.ComboBox()
        Me.ComboBox10 = New System.Windows.Forms.ComboBox()
        Me.ComboBox9 = New System.Windows.Forms.ComboBox()
        Me.ComboBox8 = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.DateTimePicker5 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker4 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker3 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.TabControl4 = New System.Windows.Forms.TabControl()
        Me.TabPage19 = New System.Windows.Forms.TabPage()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.DateTimePicker9 = New System.Windows.Forms.DateTimePicker()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.ComboBox22 = New System.Windows.Forms.ComboBox()
        Me.DateTimePicker7 = New System.Windows.Forms.DateTimePicker()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.ComboBox21 = New System.Windows.Forms.ComboBox()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.ComboBox62 = New System.Windows.Forms.ComboBox()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.ComboBox61 = New System.Windows.Forms.ComboBox()
        Me.Button31 = New System.Windows.Forms.Button()
        Me.DataGridView17 = New System.Windows.Forms.DataGridView()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label38 = New System.Windows.Forms.Label()
        Me.ComboBox26 = New System.Windows.Forms.ComboBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.DataGridView20 = New System.Windows.Forms.DataGridView()
        Me.Button47 = New System.Windows.Forms.Button()
        Me.DateTimePicker24 = New System.Windows.Forms.DateTimePicker()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Button50 = New System.Windows.Forms.Button()
        Me.Button30 = New System.Windows.Forms.Button()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.ComboBox28 = New System.Windows.Forms.ComboBox()
        Me.DateTimePicker25 = New System.Windows.Forms.DateTimePicker()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.ComboBox27 = New System.Windows.Forms.ComboBox()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.ComboBox15 = New System.Windows.Forms.ComboBox()
        Me.ComboBox16 = New System.Windows.Forms.ComboBox()
        Me.ComboBox17 = New System.Windows.Forms.ComboBox()
        Me.ComboBox18 = New System.Windows.Forms.ComboBox()
        Me.ComboBox19 = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.DateTimePicker26 = New System.Windows.Forms.DateTimePicker()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.Button51 = New System.Windows.Forms.Button()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.Button52 = New System.Windows.Forms.Button()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.TextBox17 = New System.Windows.Forms.TextBox()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.Button54 = New System.Windows.Forms.Button()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.ComboBox57 = New System.Windows.Forms.ComboBox()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.ComboBox58 = New System.Windows.Forms.ComboBox()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.Button53 = New System.Windows.Forms.Button()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.DateTimePicker6 = New System.Windows.Forms.DateTimePicker()
        Me.ComboBox54 = New System.Windows.Forms.ComboBox()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.ComboBox55 = New System.Windows.Forms.ComboBox()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.ComboBox56 = New System.Windows.Forms.ComboBox()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.TextBox19 = New System.Windows.Forms.TextBox()
        Me.Button55 = New System.Windows.Forms.Button()
        Me.Button49 = New System.Windows.Forms.Button()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.Button56 = New System.Windows.Forms.Button()
        Me.TextBox20 = New System.Windows.Forms.TextBox()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.Button60 = New System.Windows.Forms.Button()
        Me.Button59 = New System.Windows.Forms.Button()
        Me.Button58 = New System.Windows.Forms.Button()
        Me.ComboBox14 = New System.Windows.Forms.ComboBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.ComboBox29 = New System.Windows.Forms.ComboBox()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.ComboBox23 = New System.Windows.Forms.ComboBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.ComboBox30 = New System.Windows.Forms.ComboBox()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.ComboBox33 = New System.Windows.Forms.ComboBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.ComboBox31 = New System.Windows.Forms.ComboBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.ComboBox32 = New System.Windows.Forms.ComboBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.ComboBox34 = New System.Windows.Forms.ComboBox()
        Me.GroupBox18 = New System.Windows.Forms.GroupBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.ComboBox37 = New System.Windows.Forms.ComboBox()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.ComboBox35 = New System.Windows.Forms.ComboBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.ComboBox39 = New System.Windows.Forms.ComboBox()
        Me.GroupBox20 = New System.Windows.Forms.GroupBox()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.Label147 = New System.Windows.Forms.Label()
        Me.ComboBox41 = New System.Windows.Forms.ComboBox()
        Me.Label146 = New System.Windows.Forms.Label()
        Me.ComboBox40 = New System.Windows.Forms.ComboBox()
        Me.RadioButton29_0 = New System.Windows.Forms.RadioButton()
        Me.RadioButton30_1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox23 = New System.Windows.Forms.GroupBox()
        Me.GroupBox36_15 = New System.Windows.Forms.GroupBox()
        Me.Aleado_14 = New System.Windows.Forms.NumericUpDown()
        Me.Inox_14 = New System.Windows.Forms.NumericUpDown()
        Me.AC_14 = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox35_14 = New System.Windows.Forms.GroupBox()
        Me.Aleado_13 = New System.Windows.Forms.NumericUpDown()
        Me.Inox_13 = New System.Windows.Forms.NumericUpDown()
        Me.AC_13 = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox34_13 = New System.Windows.Forms.GroupBox()
        Me.Aleado_12 = New System.Windows.Forms.NumericUpDown()
        Me.Inox_12 = New System.Windows.Forms.NumericUpDown()
        Me.AC_12 = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox33_12 = New System.Windows.Forms.GroupBox()
        Me.Aleado_11 = New System.Windows.Forms.NumericUpDown()
        Me.Inox_11 = New System.Windows.Forms.NumericUpDown()
        Me.AC_11 = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox32_11 = New System.Windows.Forms.GroupBox()
        Me.Aleado_10 = New System.Windows.Forms.NumericUpDown()
        Me.Inox_10 = New System.Windows.Forms.NumericUpDown()
        Me.AC_10 = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox31_09 = New System.Windows.Forms.GroupBox()
        Me.Aleado_9 = New System.Windows.Forms.NumericUpDown()
        Me.Inox_9 = New System.Windows.Forms.NumericUpDown()
        Me.AC_9 = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox30_08 = New System.Windows.Forms.GroupBox()
        Me.Aleado_8 = New System.Windows.Forms.NumericUpDown()
        Me.Inox_8 = New System.Windows.Forms.NumericUpDown()
        Me.AC_8 = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox29_07 = New System.Windows.Forms.GroupBox()
        Me.Aleado_7 = New System.Windows.Forms.NumericUpDown()
        Me.Inox_7 = New System.Windows.Forms.NumericUpDown()
        Me.AC_7 = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox28_06 = New System.Windows.Forms.GroupBox()
        Me.Aleado_6 = New System.Windows.Forms.NumericUpDown()
        Me.Inox_6 = New System.Windows.Forms.NumericUpDown()
        Me.AC_6 = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox27_05 = New System.Windows.Forms.GroupBox()
        Me.Aleado_5 = New System.Windows.Forms.NumericUpDown()
        Me.Inox_5 = New System.Windows.Forms.NumericUpDown()
        Me.AC_5 = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox26_04 = New System.Windows.Forms.GroupBox()
        Me.Aleado_4 = New System.Windows.Forms.NumericUpDown()
        Me.Inox_4 = New System.Windows.Forms.NumericUpDown()
        Me.AC_4 = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox25_03 = New System.Windows.Forms.GroupBox()
        Me.Aleado_3 = New System.Windows.Forms.NumericUpDown()
        Me.Inox_3 = New System.Windows.Forms.NumericUpDown()
        Me.AC_3 = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox24_02 = New System.Windows.Forms.GroupBox()
        Me.Aleado_2 = New System.Windows.Forms.NumericUpDown()
        Me.Inox_2 = New System.Windows.Forms.NumericUpDown()
        Me.AC_2 = New System.Windows.Forms.NumericUpDown()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.GroupBox22_01 = New System.Windows.Forms.GroupBox()
        Me.Aleado_1 = New System.Windows.Forms.NumericUpDown()
        Me.Inox_1 = New System.Windows.Forms.NumericUpDown()
        Me.AC_1 = New System.Windows.Forms.NumericUpDown()
        Me.Label137 = New System.Windows.Forms.Label()
        Me.Label148 = New System.Windows.Forms.Label()
        Me.GroupBox37 = New System.Windows.Forms.GroupBox()
        Me.GroupBox38_15 = New System.Windows.Forms.GroupBox()
        Me.tb_Aleado_14 = New System.Windows.Forms.TextBox()
        Me.tb_Inox_14 = New System.Windows.Forms.TextBox()
        Me.tb_AC_14 = New System.Windows.Forms.TextBox()
        Me.GroupBox39_14 = New System.Windows.Forms.GroupBox()
        Me.tb_Aleado_13 = New System.Windows.Forms.TextBox()
        Me.tb_Inox_13 = New System.Windows.Forms.TextBox()
        Me.tb_AC_13 = New System.Windows.Forms.TextBox()
        Me.GroupBox40_13 = New System.Windows.Forms.GroupBox()
        Me.tb_Aleado_12 = New System.Windows.Forms.TextBox()
        Me.tb_Inox_12 = New System.Windows.Forms.TextBox()
        Me.tb_AC_12 = New System.Windows.Forms.TextBox()
        Me.GroupBox41_12 = New System.Windows.Forms.GroupBox()
        Me.tb_Aleado_11 = New System.Windows.Forms.TextBox()
        Me.tb_Inox_11 = New System.Windows.Forms.TextBox()
        Me.tb_AC_11 = New System.Windows.Forms.TextBox()
        Me.GroupBox42_11 = New System.Windows.Forms.GroupBox()
        Me.tb_Aleado_10 = New System.Windows.Forms.TextBox()
        Me.tb_Inox_10 = New System.Windows.Forms.TextBox()
        Me.tb_AC_10 = New System.Windows.Forms.TextBox()
        Me.GroupBox43_09 = New System.Windows.Forms.GroupBox()
        Me.tb_Aleado_9 = New System.Windows.Forms.TextBox()
        Me.tb_Inox_9 = New System.Windows.Forms.TextBox()
        Me.tb_AC_9 = New System.Windows.Forms.TextBox()
        Me.GroupBox44_08 = New System.Windows.Forms.GroupBox()
        Me.tb_Aleado_8 = New System.Windows.Forms.TextBox()
        Me.tb_Inox_8 = New System.Windows.Forms.TextBox()
        Me.tb_AC_8 = New System.Windows.Forms.TextBox()
        Me.GroupBox45_07 = New System.Windows.Forms.GroupBox()
        Me.tb_Aleado_7 = New System.Windows.Forms.TextBox()
        Me.tb_Inox_7 = New System.Windows.Forms.TextBox()
        Me.tb_AC_7 = New System.Windows.Forms.TextBox()
        Me.GroupBox46_06 = New System.Windows.Forms.GroupBox()
        Me.tb_Aleado_6 = New System.Windows.Forms.TextBox()
        Me.tb_Inox_6 = New System.Windows.Forms.TextBox()
        Me.tb_AC_6 = New System.Windows.Forms.TextBox()
        Me.GroupBox47_05 = New System.Windows.Forms.GroupBox()
        Me.tb_Aleado_5 = New System.Windows.Forms.TextBox()
        Me.tb_Inox_5 = New System.Windows.Forms.TextBox()
        Me.tb_AC_5 = New System.Windows.Forms.TextBox()
        Me.GroupBox48_04 = New System.Windows.Forms.GroupBox()
        Me.tb_Aleado_4 = New System.Windows.Forms.TextBox()
        Me.tb_Inox_4 = New System.Windows.Forms.TextBox()
        Me.tb_AC_4 = New System.Windows.Forms.TextBox()
        Me.GroupBox49_03 = New System.Windows.Forms.GroupBox()
        Me.tb_Aleado_3 = New System.Windows.Forms.TextBox()
        Me.tb_Inox_3 = New System.Windows.Forms.TextBox()
        Me.tb_AC_3 = New System.Windows.Forms.TextBox()
        Me.GroupBox50_02 = New System.Windows.Forms.GroupBox()
        Me.tb_Aleado_2 = New System.Windows.Forms.TextBox()
        Me.tb_Inox_2 = New System.Windows.Forms.TextBox()
        Me.tb_AC_2 = New System.Windows.Forms.TextBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.GroupBox51_01 = New System.Windows.Forms.GroupBox()
        Me.tb_Aleado_1 = New System.Windows.Forms.TextBox()
        Me.tb_Inox_1 = New System.Windows.Forms.TextBox()
        Me.tb_AC_1 = New System.Windows.Forms.TextBox()
        Me.Label120 = New System.Windows.Forms.Label()
        Me.Label121 = New System.Windows.Forms.Label()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.ComboBox59 = New System.Windows.Forms.ComboBox()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.RadioButton38_4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton37_6 = New System.Windows.Forms.RadioButton()
        Me.RadioButton36_2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton35_15 = New System.Windows.Forms.RadioButton()
        Me.RadioButton34_5 = New System.Windows.Forms.RadioButton()
        Me.RadioButton33_1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton32_17 = New System.Windows.Forms.RadioButton()
        Me.RadioButton31_16 = New System.Windows.Forms.RadioButton()
        Me.RadioButton42_8 = New System.Windows.Forms.RadioButton()
        Me.RadioButton41_7 = New System.Windows.Forms.RadioButton()
        Me.RadioButton40_3 = New System.Windows.Forms.RadioButton()
        Me.GroupBox21 = New System.Windows.Forms.GroupBox()
        Me.GroupBox22 = New System.Windows.Forms.GroupBox()
        Me.TextBox42_Aleado_14 = New System.Windows.Forms.TextBox()
        Me.TextBox43_Inox_14 = New System.Windows.Forms.TextBox()
        Me.TextBox44_AC_14 = New System.Windows.Forms.TextBox()
        Me.GroupBox24 = New System.Windows.Forms.GroupBox()
        Me.TextBox45_Aleado_13 = New System.Windows.Forms.TextBox()
        Me.TextBox46_Inox_13 = New System.Windows.Forms.TextBox()
        Me.TextBox47_AC_13 = New System.Windows.Forms.TextBox()
        Me.GroupBox25 = New System.Windows.Forms.GroupBox()
        Me.TextBox48_Aleado_12 = New System.Windows.Forms.TextBox()
        Me.TextBox49_Inox_12 = New System.Windows.Forms.TextBox()
        Me.TextBox50_AC_12 = New System.Windows.Forms.TextBox()
        Me.GroupBox26 = New System.Windows.Forms.GroupBox()
        Me.TextBox51_Aleado_11 = New System.Windows.Forms.TextBox()
        Me.TextBox52_Inox_11 = New System.Windows.Forms.TextBox()
        Me.TextBox53_AC_11 = New System.Windows.Forms.TextBox()
        Me.GroupBox27 = New System.Windows.Forms.GroupBox()
        Me.TextBox54_Aleado_10 = New System.Windows.Forms.TextBox()
        Me.TextBox55_Inox_10 = New System.Windows.Forms.TextBox()
        Me.TextBox56_AC_10 = New System.Windows.Forms.TextBox()
        Me.GroupBox28 = New System.Windows.Forms.GroupBox()
        Me.TextBox57_Aleado_9 = New System.Windows.Forms.TextBox()
        Me.TextBox58_Inox_9 = New System.Windows.Forms.TextBox()
        Me.TextBox59_AC_9 = New System.Windows.Forms.TextBox()
        Me.GroupBox29 = New System.Windows.Forms.GroupBox()
        Me.TextBox60_Aleado_8 = New System.Windows.Forms.TextBox()
        Me.TextBox61_Inox_8 = New System.Windows.Forms.TextBox()
        Me.TextBox62_AC_8 = New System.Windows.Forms.TextBox()
        Me.GroupBox30 = New System.Windows.Forms.GroupBox()
        Me.TextBox63_Aleado_7 = New System.Windows.Forms.TextBox()
        Me.TextBox64_Inox_7 = New System.Windows.Forms.TextBox()
        Me.TextBox65_AC_7 = New System.Windows.Forms.TextBox()
        Me.GroupBox31 = New System.Windows.Forms.GroupBox()
        Me.TextBox66_Aleado_6 = New System.Windows.Forms.TextBox()
        Me.TextBox67_Inox_6 = New System.Windows.Forms.TextBox()
        Me.TextBox68_AC_6 = New System.Windows.Forms.TextBox()
        Me.GroupBox32 = New System.Windows.Forms.GroupBox()
        Me.TextBox69_Aleado_5 = New System.Windows.Forms.TextBox()
        Me.TextBox70_Inox_5 = New System.Windows.Forms.TextBox()
        Me.TextBox71_AC_5 = New System.Windows.Forms.TextBox()
        Me.GroupBox33 = New System.Windows.Forms.GroupBox()
        Me.TextBox72_Aleado_4 = New System.Windows.Forms.TextBox()
        Me.TextBox73_Inox_4 = New System.Windows.Forms.TextBox()
        Me.TextBox74_AC_4 = New System.Windows.Forms.TextBox()
        Me.GroupBox34 = New System.Windows.Forms.GroupBox()
        Me.TextBox75_Aleado_3 = New System.Windows.Forms.TextBox()
        Me.TextBox76_Inox_3 = New System.Windows.Forms.TextBox()
        Me.TextBox77_AC_3 = New System.Windows.Forms.TextBox()
        Me.GroupBox35 = New System.Windows.Forms.GroupBox()
        Me.TextBox78_Aleado_2 = New System.Windows.Forms.TextBox()
        Me.TextBox79_Inox_2 = New System.Windows.Forms.TextBox()
        Me.TextBox80_AC_2 = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.GroupBox36 = New System.Windows.Forms.GroupBox()
        Me.TextBox81_Aleado_1 = New System.Windows.Forms.TextBox()
        Me.TextBox82_Inox_1 = New System.Windows.Forms.TextBox()
        Me.TextBox83_AC_1 = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.ComboBox36 = New System.Windows.Forms.ComboBox()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.TextBox42 = New System.Windows.Forms.TextBox()
        Me.Label122 = New System.Windows.Forms.Label()
        Me.ComboBox20 = New System.Windows.Forms.ComboBox()
        Me.DataGridView3 = New System.Windows.Forms.DataGridView()
        Me.Label135 = New System.Windows.Forms.Label()
        Me.Label134 = New System.Windows.Forms.Label()
        Me.Label133 = New System.Windows.Forms.Label()
        Me.Label132 = New System.Windows.Forms.Label()
        Me.Label131 = New System.Windows.Forms.Label()
        Me.Label130 = New System.Windows.Forms.Label()
        Me.Label129 = New System.Windows.Forms.Label()
        Me.Label128 = New System.Windows.Forms.Label()
        Me.Label127 = New System.Windows.Forms.Label()
        Me.Label126 = New System.Windows.Forms.Label()
        Me.Label125 = New System.Windows.Forms.Label()
        Me.Label136 = New System.Windows.Forms.Label()
        Me.Label138 = New System.Windows.Forms.Label()
        Me.Button23 = New System.Windows.Forms.Button()
        Me.DataGridViewComboBoxColumn47 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewComboBoxColumn66 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewComboBoxColumn67 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column26 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column34 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column35 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column36 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column37 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column38 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Button33 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.Button27 = New System.Windows.Forms.Button()
        Me.RadioButton19 = New System.Windows.Forms.RadioButton()
        Me.RadioButton20 = New System.Windows.Forms.RadioButton()
        Me.RadioButton22 = New System.Windows.Forms.RadioButton()
        Me.RadioButton21 = New System.Windows.Forms.RadioButton()
        Me.RadioButton24 = New System.Windows.Forms.RadioButton()
        Me.RadioButton23 = New System.Windows.Forms.RadioButton()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RadioButton26 = New System.Windows.Forms.RadioButton()
        Me.RadioButton25 = New System.Windows.Forms.RadioButton()
        Me.RB_asunto = New System.Windows.Forms.RadioButton()
        Me.RB_circuito = New System.Windows.Forms.RadioButton()
        Me.RB_isometrico = New System.Windows.Forms.RadioButton()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.Label139 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label153 = New System.Windows.Forms.Label()
        Me.Label140 = New System.Windows.Forms.Label()
        Me.Label152 = New System.Windows.Forms.Label()
        Me.Label151 = New System.Windows.Forms.Label()
        Me.Label141 = New System.Windows.Forms.Label()
        Me.Label150 = New System.Windows.Forms.Label()
        Me.Label149 = New System.Windows.Forms.Label()
        Me.Label142 = New System.Windows.Forms.Label()
        Me.Label145 = New System.Windows.Forms.Label()
        Me.Label144 = New System.Windows.Forms.Label()
        Me.Label143 = New System.Windows.Forms.Label()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.ComboBox65 = New System.Windows.Forms.ComboBox()
        Me.Button25 = New System.Windows.Forms.Button()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.ComboBox64 = New System.Windows.Forms.ComboBox()
        Me.Label165 = New System.Windows.Forms.Label()
        Me.Label164 = New System.Windows.Forms.Label()
        Me.Label163 = New System.Windows.Forms.Label()
        Me.Label159 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label162 = New System.Windows.Forms.Label()
        Me.Label161 = New System.Windows.Forms.Label()
        Me.Label158 = New System.Windows.Forms.Label()
        Me.Button26 = New System.Windows.Forms.Button()
        Me.Button28 = New System.Windows.Forms.Button()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.RadioButton6 = New System.Windows.Forms.RadioButton()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.ComboBox38 = New System.Windows.Forms.ComboBox()
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox12 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox11 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox10 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox9 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox8 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox7 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox6 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox5 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox4 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox3 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox2 = New System.Windows.Forms.RichTextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.TabPage11 = New System.Windows.Forms.TabPage()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Button32 = New System.Windows.Forms.Button()
        Me.Button29 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Button34 = New System.Windows.Forms.Button()
        Me.RadioButton7 = New System.Windows.Forms.RadioButton()
        Me.RadioButton8 = New System.Windows.Forms.RadioButton()
        Me.RadioButton9 = New System.Windows.Forms.RadioButton()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.CheckBox39 = New System.Windows.Forms.CheckBox()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.ComboBox24 = New System.Windows.Forms.ComboBox()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.ComboBox25 = New System.Windows.Forms.ComboBox()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.RichTextBox13 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox14 = New System.Windows.Forms.RichTextBox()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.RichTextBox23 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox24 = New System.Windows.Forms.RichTextBox()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.RichTextBox15 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox16 = New System.Windows.Forms.RichTextBox()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.RichTextBox17 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox18 = New System.Windows.Forms.RichTextBox()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.BackgroundWorker2 = New System.ComponentModel.BackgroundWorker()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Button35 = New System.Windows.Forms.Button()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.GroupBox19 = New System.Windows.Forms.GroupBox()
        Me.RB_general = New System.Windows.Forms.RadioButton()
        Me.Button37 = New System.Windows.Forms.Button()
        Me.Button36 = New System.Windows.Forms.Button()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.MonthCalendar2 = New System.Windows.Forms.MonthCalendar()
        Me.MonthCalendar1 = New System.Windows.Forms.MonthCalendar()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.RadioButton14 = New System.Windows.Forms.RadioButton()
        Me.RadioButton15 = New System.Windows.Forms.RadioButton()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.RadioButton10 = New System.Windows.Forms.RadioButton()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.RadioButton16 = New System.Windows.Forms.RadioButton()
        Me.RadioButton17 = New System.Windows.Forms.RadioButton()
        Me.RadioButton12 = New System.Windows.Forms.RadioButton()
        Me.RadioButton13 = New System.Windows.Forms.RadioButton()
        Me.DataGridView4 = New System.Windows.Forms.DataGridView()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.Chart2 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.DataGridView6 = New System.Windows.Forms.DataGridView()
        Me.DataGridView5 = New System.Windows.Forms.DataGridView()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.RadioButton18 = New System.Windows.Forms.RadioButton()
        Me.RadioButton27 = New System.Windows.Forms.RadioButton()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.RadioButton28 = New System.Windows.Forms.RadioButton()
        Me.RadioButton29 = New System.Windows.Forms.RadioButton()
        Me.RB_Obra = New System.Windows.Forms.RadioButton()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button38 = New System.Windows.Forms.Button()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.DateTimePicker10 = New System.Windows.Forms.DateTimePicker()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.ComboBox42 = New System.Windows.Forms.ComboBox()
        Me.DateTimePicker8 = New System.Windows.Forms.DateTimePicker()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.DateTimePicker11 = New System.Windows.Forms.DateTimePicker()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.TextBox41 = New System.Windows.Forms.TextBox()
        Me.TextBox40 = New System.Windows.Forms.TextBox()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.TextBox27 = New System.Windows.Forms.TextBox()
        Me.TextBox26 = New System.Windows.Forms.TextBox()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.Label118 = New System.Windows.Forms.Label()
        Me.ComboBox43 = New System.Windows.Forms.ComboBox()
        Me.TextBox15 = New System.Windows.Forms.TextBox()
        Me.TextBox21 = New System.Windows.Forms.TextBox()
        Me.Label117 = New System.Windows.Forms.Label()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.TextBox14 = New System.Windows.Forms.TextBox()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.Label173 = New System.Windows.Forms.Label()
        Me.TextBox47 = New System.Windows.Forms.TextBox()
        Me.TextBox48 = New System.Windows.Forms.TextBox()
        Me.TextBox35 = New System.Windows.Forms.TextBox()
        Me.Label166 = New System.Windows.Forms.Label()
        Me.TextBox36 = New System.Windows.Forms.TextBox()
        Me.TextBox37 = New System.Windows.Forms.TextBox()
        Me.Label167 = New System.Windows.Forms.Label()
        Me.TextBox38 = New System.Windows.Forms.TextBox()
        Me.TextBox39 = New System.Windows.Forms.TextBox()
        Me.Label168 = New System.Windows.Forms.Label()
        Me.TextBox43 = New System.Windows.Forms.TextBox()
        Me.TextBox44 = New System.Windows.Forms.TextBox()
        Me.Label169 = New System.Windows.Forms.Label()
        Me.Label170 = New System.Windows.Forms.Label()
        Me.Label171 = New System.Windows.Forms.Label()
        Me.TextBox45 = New System.Windows.Forms.TextBox()
        Me.TextBox46 = New System.Windows.Forms.TextBox()
        Me.Label172 = New System.Windows.Forms.Label()
        Me.DataGridView8 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TextBox34 = New System.Windows.Forms.TextBox()
        Me.Label160 = New System.Windows.Forms.Label()
        Me.TextBox22 = New System.Windows.Forms.TextBox()
        Me.TextBox23 = New System.Windows.Forms.TextBox()
        Me.Label119 = New System.Windows.Forms.Label()
        Me.TextBox24 = New System.Windows.Forms.TextBox()
        Me.TextBox25 = New System.Windows.Forms.TextBox()
        Me.Label123 = New System.Windows.Forms.Label()
        Me.TextBox28 = New System.Windows.Forms.TextBox()
        Me.TextBox29 = New System.Windows.Forms.TextBox()
        Me.Label124 = New System.Windows.Forms.Label()
        Me.Label154 = New System.Windows.Forms.Label()
        Me.Label155 = New System.Windows.Forms.Label()
        Me.TextBox30 = New System.Windows.Forms.TextBox()
        Me.TextBox31 = New System.Windows.Forms.TextBox()
        Me.Label156 = New System.Windows.Forms.Label()
        Me.TextBox32 = New System.Windows.Forms.TextBox()
        Me.TextBox33 = New System.Windows.Forms.TextBox()
        Me.Label157 = New System.Windows.Forms.Label()
        Me.DataGridView7 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Button39 = New System.Windows.Forms.Button()
        Me.TabPage12 = New System.Windows.Forms.TabPage()
        Me.DateTimePicker12 = New System.Windows.Forms.DateTimePicker()
        Me.Label175 = New System.Windows.Forms.Label()
        Me.ComboBox44 = New System.Windows.Forms.ComboBox()
        Me.Label174 = New System.Windows.Forms.Label()
        Me.NumericUpDown7 = New System.Windows.Forms.NumericUpDown()
        Me.Button40 = New System.Windows.Forms.Button()
        Me.Button41 = New System.Windows.Forms.Button()
        Me.Button42 = New System.Windows.Forms.Button()
        Me.ComboBox45 = New System.Windows.Forms.ComboBox()
        Me.Label178 = New System.Windows.Forms.Label()
        Me.Label179 = New System.Windows.Forms.Label()
        Me.Label189 = New System.Windows.Forms.Label()
        Me.TextBox49 = New System.Windows.Forms.TextBox()
        Me.RadioButton37 = New System.Windows.Forms.RadioButton()
        Me.Label184 = New System.Windows.Forms.Label()
        Me.Label183 = New System.Windows.Forms.Label()
        Me.Label182 = New System.Windows.Forms.Label()
        Me.Label177 = New System.Windows.Forms.Label()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.RadioButton34 = New System.Windows.Forms.RadioButton()
        Me.GroupBox39 = New System.Windows.Forms.GroupBox()
        Me.Label176 = New System.Windows.Forms.Label()
        Me.ComboBox48 = New System.Windows.Forms.ComboBox()
        Me.RadioButton35 = New System.Windows.Forms.RadioButton()
        Me.RadioButton36 = New System.Windows.Forms.RadioButton()
        Me.Label186 = New System.Windows.Forms.Label()
        Me.Button44 = New System.Windows.Forms.Button()
        Me.ComboBox52 = New System.Windows.Forms.ComboBox()
        Me.Label187 = New System.Windows.Forms.Label()
        Me.Label181 = New System.Windows.Forms.Label()
        Me.Label188 = New System.Windows.Forms.Label()
        Me.ComboBox46 = New System.Windows.Forms.ComboBox()
        Me.ComboBox53 = New System.Windows.Forms.ComboBox()
        Me.ComboBox60 = New System.Windows.Forms.ComboBox()
        Me.Label180 = New System.Windows.Forms.Label()
        Me.Label190 = New System.Windows.Forms.Label()
        Me.ComboBox67 = New System.Windows.Forms.ComboBox()
        Me.Label191 = New System.Windows.Forms.Label()
        Me.ComboBox66 = New System.Windows.Forms.ComboBox()
        Me.Button43 = New System.Windows.Forms.Button()
        Me.GroupBox38 = New System.Windows.Forms.GroupBox()
        Me.RadioButton33 = New System.Windows.Forms.RadioButton()
        Me.RadioButton32 = New System.Windows.Forms.RadioButton()
        Me.RadioButton31 = New System.Windows.Forms.RadioButton()
        Me.RadioButton30 = New System.Windows.Forms.RadioButton()
        Me.RadioButton11 = New System.Windows.Forms.RadioButton()
        Me.DateTimePicker13 = New System.Windows.Forms.DateTimePicker()
        Me.DataGridView9 = New System.Windows.Forms.DataGridView()
        Me.ComboBox49 = New System.Windows.Forms.ComboBox()
        Me.Label192 = New System.Windows.Forms.Label()
        Me.Label194 = New System.Windows.Forms.Label()
        Me.ComboBox50 = New System.Windows.Forms.ComboBox()
        Me.Label207 = New System.Windows.Forms.Label()
        Me.ComboBox51 = New System.Windows.Forms.ComboBox()
        Me.Label208 = New System.Windows.Forms.Label()
        Me.TextBox50 = New System.Windows.Forms.TextBox()
        Me.Button45 = New System.Windows.Forms.Button()
        Me.Label185 = New System.Windows.Forms.Label()
        Me.Button46 = New System.Windows.Forms.Button()
        Me.ComboBox47 = New System.Windows.Forms.ComboBox()
        Me.ComboBox63 = New System.Windows.Forms.ComboBox()
        Me.DataGridView11 = New System.Windows.Forms.DataGridView()
        Me.DataGridView10 = New System.Windows.Forms.DataGridView()
        Me.c1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.C2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.C2_1 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.C3 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.C4 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.C5 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.C6 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.C7 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.C8 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.C9 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.GroupBox40 = New System.Windows.Forms.GroupBox()
        Me.RadioButton42 = New System.Windows.Forms.RadioButton()
        Me.RadioButton41 = New System.Windows.Forms.RadioButton()
        Me.Button48 = New System.Windows.Forms.Button()
        Me.RadioButton40 = New System.Windows.Forms.RadioButton()
        Me.Panel14 = New System.Windows.Forms.Panel()
        Me.RadioButton39 = New System.Windows.Forms.RadioButton()
        Me.RadioButton38 = New System.Windows.Forms.RadioButton()
        Me.GroupBox41 = New System.Windows.Forms.GroupBox()
        Me.Label193 = New System.Windows.Forms.Label()
        Me.Label195 = New System.Windows.Forms.Label()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.RadioButton43 = New System.Windows.Forms.RadioButton()
        Me.Panel15 = New System.Windows.Forms.Panel()
        Me.RadioButton44 = New System.Windows.Forms.RadioButton()
        Me.Label203 = New System.Windows.Forms.Label()
        Me.Label202 = New System.Windows.Forms.Label()
        Me.GroupBox42 = New System.Windows.Forms.GroupBox()
        Me.RadioButton45 = New System.Windows.Forms.RadioButton()
        Me.RadioButton46 = New System.Windows.Forms.RadioButton()
        Me.DataGridView12 = New System.Windows.Forms.DataGridView()
        Me.Button57 = New System.Windows.Forms.Button()
        Me.Button61 = New System.Windows.Forms.Button()
        Me.Button62 = New System.Windows.Forms.Button()
        Me.RadioButton47 = New System.Windows.Forms.RadioButton()
        Me.RadioButton48 = New System.Windows.Forms.RadioButton()
        Me.Panel16 = New System.Windows.Forms.Panel()
        Me.RadioButton49 = New System.Windows.Forms.RadioButton()
        Me.RadioButton50 = New System.Windows.Forms.RadioButton()
        Me.DataGridView13 = New System.Windows.Forms.DataGridView()
        Me.Panel17 = New System.Windows.Forms.Panel()
        Me.RadioButton51 = New System.Windows.Forms.RadioButton()
        Me.RadioButton52 = New System.Windows.Forms.RadioButton()
        Me.RadioButton53 = New System.Windows.Forms.RadioButton()
        Me.Label196 = New System.Windows.Forms.Label()
        Me.TextBox16 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label197 = New System.Windows.Forms.Label()
        Me.DateTimePicker14 = New System.Windows.Forms.DateTimePicker()
        Me.TextBox51 = New System.Windows.Forms.TextBox()
        Me.GroupBox43 = New System.Windows.Forms.GroupBox()
        Me.TextBox52 = New System.Windows.Forms.TextBox()
        Me.Button63 = New System.Windows.Forms.Button()
        Me.Label198 = New System.Windows.Forms.Label()
        Me.TextBox53 = New System.Windows.Forms.TextBox()
        Me.ComboBox68 = New System.Windows.Forms.ComboBox()
        Me.Label199 = New System.Windows.Forms.Label()
        Me.Button64 = New System.Windows.Forms.Button()
        Me.Label200 = New System.Windows.Forms.Label()
        Me.TextBox54 = New System.Windows.Forms.TextBox()
        Me.GroupBox44 = New System.Windows.Forms.GroupBox()
        Me.RadioButton54 = New System.Windows.Forms.RadioButton()
        Me.RadioButton55 = New System.Windows.Forms.RadioButton()
        Me.id_despiece = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.id_elementos_lista = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cod_despiece = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.material = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cant_listado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ud_despiece = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dimensiones = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colada = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fecha_limite = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ud_asignadas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ud_pte_asignar = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.solicitado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.prevision_entrega = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.reclamado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.recepcionado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.id_material = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.estandar = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox45 = New System.Windows.Forms.GroupBox()
        Me.RadioButton56 = New System.Windows.Forms.RadioButton()
        Me.RadioButton57 = New System.Windows.Forms.RadioButton()
        Me.TabPage13 = New System.Windows.Forms.TabPage()
        Me.Panel19 = New System.Windows.Forms.Panel()
        Me.Panel18 = New System.Windows.Forms.Panel()
        Me.Label201 = New System.Windows.Forms.Label()
        Me.ComboBox69 = New System.Windows.Forms.ComboBox()
        Me.Panel22 = New System.Windows.Forms.Panel()
        Me.Panel21 = New System.Windows.Forms.Panel()
        Me.Panel20 = New System.Windows.Forms.Panel()
        Me.Label204 = New System.Windows.Forms.Label()
        Me.ComboBox70 = New System.Windows.Forms.ComboBox()
        Me.Label209 = New System.Windows.Forms.Label()
        Me.Label206 = New System.Windows.Forms.Label()
        Me.Label205 = New System.Windows.Forms.Label()
        Me.Button65 = New System.Windows.Forms.Button()
        Me.Label213 = New System.Windows.Forms.Label()
        Me.Panel24 = New System.Windows.Forms.Panel()
        Me.Label212 = New System.Windows.Forms.Label()
        Me.Panel23 = New System.Windows.Forms.Panel()
        Me.Button68 = New System.Windows.Forms.Button()
        Me.Button67 = New System.Windows.Forms.Button()
        Me.Button66 = New System.Windows.Forms.Button()
        Me.Label211 = New System.Windows.Forms.Label()
        Me.Label210 = New System.Windows.Forms.Label()
        Me.Button69 = New System.Windows.Forms.Button()
        Me.Label215 = New System.Windows.Forms.Label()
        Me.Label214 = New System.Windows.Forms.Label()
        Me.TabPage14 = New System.Windows.Forms.TabPage()
        Me.DataGridView14 = New System.Windows.Forms.DataGridView()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label228 = New System.Windows.Forms.Label()
        Me.Label227 = New System.Windows.Forms.Label()
        Me.Label226 = New System.Windows.Forms.Label()
        Me.GroupBox49 = New System.Windows.Forms.GroupBox()
        Me.GroupBox48 = New System.Windows.Forms.GroupBox()
        Me.GroupBox46 = New System.Windows.Forms.GroupBox()
        Me.Button71 = New System.Windows.Forms.Button()
        Me.Label225 = New System.Windows.Forms.Label()
        Me.Panel25 = New System.Windows.Forms.Panel()
        Me.Button70 = New System.Windows.Forms.Button()
        Me.DateTimePicker15 = New System.Windows.Forms.DateTimePicker()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.Label224 = New System.Windows.Forms.Label()
        Me.Label223 = New System.Windows.Forms.Label()
        Me.Label221 = New System.Windows.Forms.Label()
        Me.ComboBox75 = New System.Windows.Forms.ComboBox()
        Me.Label220 = New System.Windows.Forms.Label()
        Me.ComboBox74 = New System.Windows.Forms.ComboBox()
        Me.Label219 = New System.Windows.Forms.Label()
        Me.ComboBox73 = New System.Windows.Forms.ComboBox()
        Me.Label218 = New System.Windows.Forms.Label()
        Me.ComboBox72 = New System.Windows.Forms.ComboBox()
        Me.Label217 = New System.Windows.Forms.Label()
        Me.ComboBox71 = New System.Windows.Forms.ComboBox()
        Me.Label216 = New System.Windows.Forms.Label()
        Me.Panel27 = New System.Windows.Forms.Panel()
        Me.RadioButton62 = New System.Windows.Forms.RadioButton()
        Me.RadioButton61 = New System.Windows.Forms.RadioButton()
        Me.RadioButton58 = New System.Windows.Forms.RadioButton()
        Me.RadioButton59 = New System.Windows.Forms.RadioButton()
        Me.RadioButton60 = New System.Windows.Forms.RadioButton()
        Me.Label229 = New System.Windows.Forms.Label()
        Me.GroupBox50 = New System.Windows.Forms.GroupBox()
        Me.Panel26 = New System.Windows.Forms.Panel()
        Me.Button73 = New System.Windows.Forms.Button()
        Me.Label231 = New System.Windows.Forms.Label()
        Me.TextBox56 = New System.Windows.Forms.TextBox()
        Me.Label230 = New System.Windows.Forms.Label()
        Me.TextBox55 = New System.Windows.Forms.TextBox()
        Me.Label222 = New System.Windows.Forms.Label()
        Me.Button72 = New System.Windows.Forms.Button()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.TextBox57 = New System.Windows.Forms.TextBox()
        Me.ComboBox77 = New System.Windows.Forms.ComboBox()
        Me.Label232 = New System.Windows.Forms.Label()
        Me.TabPage15 = New System.Windows.Forms.TabPage()
        Me.Panel29 = New System.Windows.Forms.Panel()
        Me.RadioButton67 = New System.Windows.Forms.RadioButton()
        Me.RadioButton66 = New System.Windows.Forms.RadioButton()
        Me.RadioButton64 = New System.Windows.Forms.RadioButton()
        Me.RadioButton63 = New System.Windows.Forms.RadioButton()
        Me.RadioButton65 = New System.Windows.Forms.RadioButton()
        Me.Panel31 = New System.Windows.Forms.Panel()
        Me.Label246 = New System.Windows.Forms.Label()
        Me.Button75 = New System.Windows.Forms.Button()
        Me.Panel30 = New System.Windows.Forms.Panel()
        Me.Button79 = New System.Windows.Forms.Button()
        Me.Label254 = New System.Windows.Forms.Label()
        Me.ComboBox87 = New System.Windows.Forms.ComboBox()
        Me.Label253 = New System.Windows.Forms.Label()
        Me.ComboBox86 = New System.Windows.Forms.ComboBox()
        Me.DateTimePicker17 = New System.Windows.Forms.DateTimePicker()
        Me.Label252 = New System.Windows.Forms.Label()
        Me.Button78 = New System.Windows.Forms.Button()
        Me.Label251 = New System.Windows.Forms.Label()
        Me.Label250 = New System.Windows.Forms.Label()
        Me.Label249 = New System.Windows.Forms.Label()
        Me.ComboBox85 = New System.Windows.Forms.ComboBox()
        Me.Button76 = New System.Windows.Forms.Button()
        Me.Panel28 = New System.Windows.Forms.Panel()
        Me.Label243 = New System.Windows.Forms.Label()
        Me.ComboBox83 = New System.Windows.Forms.ComboBox()
        Me.Label242 = New System.Windows.Forms.Label()
        Me.Panel32 = New System.Windows.Forms.Panel()
        Me.Label248 = New System.Windows.Forms.Label()
        Me.ComboBox84 = New System.Windows.Forms.ComboBox()
        Me.Button77 = New System.Windows.Forms.Button()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.Label241 = New System.Windows.Forms.Label()
        Me.TextBox58 = New System.Windows.Forms.TextBox()
        Me.ComboBox76 = New System.Windows.Forms.ComboBox()
        Me.Button74 = New System.Windows.Forms.Button()
        Me.DateTimePicker16 = New System.Windows.Forms.DateTimePicker()
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown()
        Me.Label233 = New System.Windows.Forms.Label()
        Me.Label234 = New System.Windows.Forms.Label()
        Me.Label235 = New System.Windows.Forms.Label()
        Me.ComboBox78 = New System.Windows.Forms.ComboBox()
        Me.Label236 = New System.Windows.Forms.Label()
        Me.ComboBox80 = New System.Windows.Forms.ComboBox()
        Me.Label238 = New System.Windows.Forms.Label()
        Me.ComboBox81 = New System.Windows.Forms.ComboBox()
        Me.Label239 = New System.Windows.Forms.Label()
        Me.ComboBox82 = New System.Windows.Forms.ComboBox()
        Me.Label240 = New System.Windows.Forms.Label()
        Me.Panel33 = New System.Windows.Forms.Panel()
        Me.RadioButton68 = New System.Windows.Forms.RadioButton()
        Me.RadioButton69 = New System.Windows.Forms.RadioButton()
        Me.DataGridView15 = New System.Windows.Forms.DataGridView()
        Me.BackgroundWorker3 = New System.ComponentModel.BackgroundWorker()
        Me.Label247 = New System.Windows.Forms.Label()
        Me.ComboBox88 = New System.Windows.Forms.ComboBox()
        Me.Label245 = New System.Windows.Forms.Label()
        Me.TextBox61 = New System.Windows.Forms.TextBox()
        Me.Label244 = New System.Windows.Forms.Label()
        Me.TextBox60 = New System.Windows.Forms.TextBox()
        Me.BackgroundWorker_soportes = New System.ComponentModel.BackgroundWorker()
        Me.ComboBox79 = New System.Windows.Forms.ComboBox()
        Me.Label237 = New System.Windows.Forms.Label()
        Me.ComboBox90 = New System.Windows.Forms.ComboBox()
        Me.Label256 = New System.Windows.Forms.Label()
        Me.Panel34 = New System.Windows.Forms.Panel()
        Me.ComboBox92 = New System.Windows.Forms.ComboBox()
        Me.NumericUpDown3 = New System.Windows.Forms.NumericUpDown()
        Me.Label258 = New System.Windows.Forms.Label()
        Me.Label259 = New System.Windows.Forms.Label()
        Me.TextBox59 = New System.Windows.Forms.TextBox()
        Me.Button83 = New System.Windows.Forms.Button()
        Me.Button82 = New System.Windows.Forms.Button()
        Me.ComboBox91 = New System.Windows.Forms.ComboBox()
        Me.Label257 = New System.Windows.Forms.Label()
        Me.Button81 = New System.Windows.Forms.Button()
        Me.Button80 = New System.Windows.Forms.Button()
        Me.ComboBox89 = New System.Windows.Forms.ComboBox()
        Me.Label255 = New System.Windows.Forms.Label()
        Me.Label260 = New System.Windows.Forms.Label()
        Me.Panel35 = New System.Windows.Forms.Panel()
        Me.Orden_prioridad = New System.Windows.Forms.ListBox()
        Me.Label266 = New System.Windows.Forms.Label()
        Me.Label267 = New System.Windows.Forms.Label()
        Me.Button85 = New System.Windows.Forms.Button()
        Me.Button86 = New System.Windows.Forms.Button()
        Me.Button84 = New System.Windows.Forms.Button()
        Me.DateTimePicker18 = New System.Windows.Forms.DateTimePicker()
        Me.Label261 = New System.Windows.Forms.Label()
        Me.Button88 = New System.Windows.Forms.Button()
        Me.Button87 = New System.Windows.Forms.Button()
        Me.DateTimePicker21 = New System.Windows.Forms.DateTimePicker()
        Me.NumericUpDown6 = New System.Windows.Forms.NumericUpDown()
        Me.DateTimePicker20 = New System.Windows.Forms.DateTimePicker()
        Me.NumericUpDown5 = New System.Windows.Forms.NumericUpDown()
        Me.DateTimePicker19 = New System.Windows.Forms.DateTimePicker()
        Me.NumericUpDown4 = New System.Windows.Forms.NumericUpDown()
        Me.Button89 = New System.Windows.Forms.Button()
        Me.DataGridView16 = New System.Windows.Forms.DataGridView()
        Me.Button90 = New System.Windows.Forms.Button()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.ComboBox94 = New System.Windows.Forms.ComboBox()
        Me.Panel36 = New System.Windows.Forms.Panel()
        Me.Panel37 = New System.Windows.Forms.Panel()
        Me.Button92 = New System.Windows.Forms.Button()
        Me.Button91 = New System.Windows.Forms.Button()
        Me.Button93 = New System.Windows.Forms.Button()
        Me.Button94 = New System.Windows.Forms.Button()
        Me.ComboBox95 = New System.Windows.Forms.ComboBox()
        Me.ComboBox93 = New System.Windows.Forms.ComboBox()
        Me.DateTimePicker23 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker22 = New System.Windows.Forms.DateTimePicker()
        Me.Panel38 = New System.Windows.Forms.Panel()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.Label262 = New System.Windows.Forms.Label()
        Me.Button96 = New System.Windows.Forms.Button()
        Me.Button95 = New System.Windows.Forms.Button()
        Me.Panel41 = New System.Windows.Forms.Panel()
        Me.Panel40 = New System.Windows.Forms.Panel()
        Me.RadioButton75 = New System.Windows.Forms.RadioButton()
        Me.RadioButton73 = New System.Windows.Forms.RadioButton()
        Me.RadioButton74 = New System.Windows.Forms.RadioButton()
        Me.Panel39 = New System.Windows.Forms.Panel()
        Me.Label265 = New System.Windows.Forms.Label()
        Me.TextBox62 = New System.Windows.Forms.TextBox()
        Me.CheckBox9 = New System.Windows.Forms.CheckBox()
        Me.CheckBox11 = New System.Windows.Forms.CheckBox()
        Me.CheckBox10 = New System.Windows.Forms.CheckBox()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.Panel42 = New System.Windows.Forms.Panel()
        Me.Button97 = New System.Windows.Forms.Button()
        Me.Button98 = New System.Windows.Forms.Button()
        Me.Label264 = New System.Windows.Forms.Label()
        Me.Label263 = New System.Windows.Forms.Label()
        Me.Label268 = New System.Windows.Forms.Label()
        Me.BackgroundWorker_soportes2 = New System.ComponentModel.BackgroundWorker()
        Me.CheckBox12 = New System.Windows.Forms.CheckBox()
        Me.Button99 = New System.Windows.Forms.Button()
        Me.ComboBox96 = New System.Windows.Forms.ComboBox()
        Me.TabPage16 = New System.Windows.Forms.TabPage()
        Me.DataGridView21 = New System.Windows.Forms.DataGridView()
        Me.DataGridView19 = New System.Windows.Forms.DataGridView()
        Me.DataGridView18 = New System.Windows.Forms.DataGridView()
        Me.TabPage17 = New System.Windows.Forms.TabPage()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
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
        Me.SplitContainer20 = New System.Windows.Forms.SplitContainer()
        Me.Button119 = New System.Windows.Forms.Button()
        Me.SplitContainer21 = New System.Windows.Forms.SplitContainer()
        Me.TextBox72 = New System.Windows.Forms.TextBox()
        Me.SplitContainer22 = New System.Windows.Forms.SplitContainer()
        Me.Button120 = New System.Windows.Forms.Button()
        Me.Button102 = New System.Windows.Forms.Button()
        Me.DataGridView25 = New System.Windows.Forms.DataGridView()
        Me.SplitContainer10 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer23 = New System.Windows.Forms.SplitContainer()
        Me.Button116 = New System.Windows.Forms.Button()
        Me.Button118 = New System.Windows.Forms.Button()
        Me.Panel55 = New System.Windows.Forms.Panel()
        Me.Button114 = New System.Windows.Forms.Button()
        Me.Panel54 = New System.Windows.Forms.Panel()
        Me.SplitContainer12 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer13 = New System.Windows.Forms.SplitContainer()
        Me.Button112 = New System.Windows.Forms.Button()
        Me.Button113 = New System.Windows.Forms.Button()
        Me.SplitContainer14 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer15 = New System.Windows.Forms.SplitContainer()
        Me.TextBox70 = New System.Windows.Forms.TextBox()
        Me.TextBox71 = New System.Windows.Forms.TextBox()
        Me.Button111 = New System.Windows.Forms.Button()
        Me.Panel53 = New System.Windows.Forms.Panel()
        Me.SplitContainer11 = New System.Windows.Forms.SplitContainer()
        Me.Button110 = New System.Windows.Forms.Button()
        Me.DateTimePicker27 = New System.Windows.Forms.DateTimePicker()
        Me.RadioButton79 = New System.Windows.Forms.RadioButton()
        Me.RadioButton78 = New System.Windows.Forms.RadioButton()
        Me.RadioButton80 = New System.Windows.Forms.RadioButton()
        Me.RadioButton81 = New System.Windows.Forms.RadioButton()
        Me.RadioButton82 = New System.Windows.Forms.RadioButton()
        Me.SplitContainer7 = New System.Windows.Forms.SplitContainer()
        Me.Button105 = New System.Windows.Forms.Button()
        Me.TextBox67 = New System.Windows.Forms.TextBox()
        Me.Panel48 = New System.Windows.Forms.Panel()
        Me.Label271 = New System.Windows.Forms.Label()
        Me.Panel47 = New System.Windows.Forms.Panel()
        Me.TextBox65 = New System.Windows.Forms.TextBox()
        Me.Panel49 = New System.Windows.Forms.Panel()
        Me.Button103 = New System.Windows.Forms.Button()
        Me.SplitContainer6 = New System.Windows.Forms.SplitContainer()
        Me.Button104 = New System.Windows.Forms.Button()
        Me.TextBox66 = New System.Windows.Forms.TextBox()
        Me.DataGridView23 = New System.Windows.Forms.DataGridView()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer18 = New System.Windows.Forms.SplitContainer()
        Me.Button108 = New System.Windows.Forms.Button()
        Me.Panel56 = New System.Windows.Forms.Panel()
        Me.Button115 = New System.Windows.Forms.Button()
        Me.SplitContainer9 = New System.Windows.Forms.SplitContainer()
        Me.Button109 = New System.Windows.Forms.Button()
        Me.TextBox69 = New System.Windows.Forms.TextBox()
        Me.SplitContainer8 = New System.Windows.Forms.SplitContainer()
        Me.Button107 = New System.Windows.Forms.Button()
        Me.TextBox68 = New System.Windows.Forms.TextBox()
        Me.Panel51 = New System.Windows.Forms.Panel()
        Me.Button106 = New System.Windows.Forms.Button()
        Me.Panel46 = New System.Windows.Forms.Panel()
        Me.TextBox63 = New System.Windows.Forms.TextBox()
        Me.Panel45 = New System.Windows.Forms.Panel()
        Me.Label269 = New System.Windows.Forms.Label()
        Me.Panel44 = New System.Windows.Forms.Panel()
        Me.Button100 = New System.Windows.Forms.Button()
        Me.Panel43 = New System.Windows.Forms.Panel()
        Me.RadioButton72 = New System.Windows.Forms.RadioButton()
        Me.RadioButton71 = New System.Windows.Forms.RadioButton()
        Me.RadioButton70 = New System.Windows.Forms.RadioButton()
        Me.DataGridView22 = New System.Windows.Forms.DataGridView()
        Me.TabControl1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabControl4.SuspendLayout()
        Me.TabPage19.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        Me.GroupBox23.SuspendLayout()
        Me.GroupBox36_15.SuspendLayout()
        Me.GroupBox35_14.SuspendLayout()
        Me.GroupBox34_13.SuspendLayout()
        Me.GroupBox33_12.SuspendLayout()
        Me.GroupBox32_11.SuspendLayout()
        Me.GroupBox31_09.SuspendLayout()
        Me.GroupBox30_08.SuspendLayout()
        Me.GroupBox29_07.SuspendLayout()
        Me.GroupBox28_06.SuspendLayout()
        Me.GroupBox27_05.SuspendLayout()
        Me.GroupBox26_04.SuspendLayout()
        Me.GroupBox25_03.SuspendLayout()
        Me.GroupBox24_02.SuspendLayout()
        Me.GroupBox22_01.SuspendLayout()
        Me.GroupBox37.SuspendLayout()
        Me.GroupBox38_15.SuspendLayout()
        Me.GroupBox39_14.SuspendLayout()
        Me.GroupBox40_13.SuspendLayout()
        Me.GroupBox41_12.SuspendLayout()
        Me.GroupBox42_11.SuspendLayout()
        Me.GroupBox43_09.SuspendLayout()
        Me.GroupBox44_08.SuspendLayout()
        Me.GroupBox45_07.SuspendLayout()
        Me.GroupBox46_06.SuspendLayout()
        Me.GroupBox47_05.SuspendLayout()
        Me.GroupBox48_04.SuspendLayout()
        Me.GroupBox49_03.SuspendLayout()
        Me.GroupBox50_02.SuspendLayout()
        Me.GroupBox51_01.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        Me.GroupBox22.SuspendLayout()
        Me.GroupBox24.SuspendLayout()
        Me.GroupBox25.SuspendLayout()
        Me.GroupBox26.SuspendLayout()
        Me.GroupBox27.SuspendLayout()
        Me.GroupBox28.SuspendLayout()
        Me.GroupBox29.SuspendLayout()
        Me.GroupBox30.SuspendLayout()
        Me.GroupBox31.SuspendLayout()
        Me.GroupBox32.SuspendLayout()
        Me.GroupBox33.SuspendLayout()
        Me.GroupBox34.SuspendLayout()
        Me.GroupBox35.SuspendLayout()
        Me.GroupBox36.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.TabPage10.SuspendLayout()
        Me.TabPage11.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.TabPage12.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.GroupBox39.SuspendLayout()
        Me.GroupBox38.SuspendLayout()
        Me.GroupBox40.SuspendLayout()
        Me.Panel14.SuspendLayout()
        Me.GroupBox41.SuspendLayout()
        Me.Panel15.SuspendLayout()
        Me.GroupBox42.SuspendLayout()
        Me.Panel16.SuspendLayout()
        Me.Panel17.SuspendLayout()
        Me.GroupBox43.SuspendLayout()
        Me.GroupBox44.SuspendLayout()
        Me.GroupBox45.SuspendLayout()
        Me.TabPage13.SuspendLayout()
        Me.Panel19.SuspendLayout()
        Me.Panel18.SuspendLayout()
        Me.Panel22.SuspendLayout()
        Me.Panel21.SuspendLayout()
        Me.Panel20.SuspendLayout()
        Me.Panel24.SuspendLayout()
        Me.Panel23.SuspendLayout()
        Me.TabPage14.SuspendLayout()
        Me.GroupBox49.SuspendLayout()
        Me.GroupBox48.SuspendLayout()
        Me.GroupBox46.SuspendLayout()
        Me.Panel25.SuspendLayout()
        Me.Panel27.SuspendLayout()
        Me.GroupBox50.SuspendLayout()
        Me.Panel26.SuspendLayout()
        Me.TabPage15.SuspendLayout()
        Me.Panel29.SuspendLayout()
        Me.Panel31.SuspendLayout()
        Me.Panel30.SuspendLayout()
        Me.Panel28.SuspendLayout()
        Me.Panel32.SuspendLayout()
        Me.Panel33.SuspendLayout()
        Me.Panel34.SuspendLayout()
        Me.Panel35.SuspendLayout()
        Me.Panel36.SuspendLayout()
        Me.Panel37.SuspendLayout()
        Me.Panel38.SuspendLayout()
        Me.Panel41.SuspendLayout()
        Me.Panel40.SuspendLayout()
        Me.Panel39.SuspendLayout()
        Me.Panel42.SuspendLayout()
        Me.TabPage16.SuspendLayout()
        Me.TabPage17.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        Me.SplitContainer5.Panel1.SuspendLayout()
        Me.SplitContainer5.Panel2.SuspendLayout()
        Me.SplitContainer5.SuspendLayout()
        Me.SplitContainer16.Panel1.SuspendLayout()
        Me.SplitContainer16.Panel2.SuspendLayout()
        Me.SplitContainer16.SuspendLayout()
        Me.SplitContainer17.Panel1.SuspendLayout()
        Me.SplitContainer17.Panel2.SuspendLayout()
        Me.SplitContainer17.SuspendLayout()
        Me.SplitContainer19.Panel1.SuspendLayout()
        Me.SplitContainer19.Panel2.SuspendLayout()
        Me.SplitContainer19.SuspendLayout()
        Me.SplitContainer20.Panel1.SuspendLayout()
        Me.SplitContainer20.Panel2.SuspendLayout()
        Me.SplitContainer20.SuspendLayout()
        Me.SplitContainer21.Panel1.SuspendLayout()
        Me.SplitContainer21.Panel2.SuspendLayout()
        Me.SplitContainer21.SuspendLayout()
        Me.SplitContainer22.Panel1.SuspendLayout()
        Me.SplitContainer22.Panel2.SuspendLayout()
        Me.SplitContainer22.SuspendLayout()
        Me.SplitContainer10.Panel1.SuspendLayout()
        Me.SplitContainer10.Panel2.SuspendLayout()
        Me.SplitContainer10.SuspendLayout()
        Me.SplitContainer23.Panel1.SuspendLayout()
        Me.SplitContainer23.Panel2.SuspendLayout()
        Me.SplitContainer23.SuspendLayout()
        Me.Panel55.SuspendLayout()
        Me.Panel54.SuspendLayout()
        Me.SplitContainer12.Panel1.SuspendLayout()
        Me.SplitContainer12.Panel2.SuspendLayout()
        Me.SplitContainer12.SuspendLayout()
        Me.SplitContainer13.Panel1.SuspendLayout()
        Me.SplitContainer13.Panel2.SuspendLayout()
        Me.SplitContainer13.SuspendLayout()
        Me.SplitContainer14.Panel1.SuspendLayout()
        Me.SplitContainer14.Panel2.SuspendLayout()
        Me.SplitContainer14.SuspendLayout()
        Me.SplitContainer15.Panel1.SuspendLayout()
        Me.SplitContainer15.Panel2.SuspendLayout()
        Me.SplitContainer15.SuspendLayout()
        Me.Panel53.SuspendLayout()
        Me.SplitContainer11.Panel1.SuspendLayout()
        Me.SplitContainer11.Panel2.SuspendLayout()
        Me.SplitContainer11.SuspendLayout()
        Me.SplitContainer7.Panel1.SuspendLayout()
        Me.SplitContainer7.Panel2.SuspendLayout()
        Me.SplitContainer7.SuspendLayout()
        Me.Panel48.SuspendLayout()
        Me.Panel47.SuspendLayout()
        Me.Panel49.SuspendLayout()
        Me.SplitContainer6.Panel1.SuspendLayout()
        Me.SplitContainer6.Panel2.SuspendLayout()
        Me.SplitContainer6.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SplitContainer18.Panel1.SuspendLayout()
        Me.SplitContainer18.Panel2.SuspendLayout()
        Me.SplitContainer18.SuspendLayout()
        Me.Panel56.SuspendLayout()
        Me.SplitContainer9.Panel1.SuspendLayout()
        Me.SplitContainer9.Panel2.SuspendLayout()
        Me.SplitContainer9.SuspendLayout()
        Me.SplitContainer8.Panel1.SuspendLayout()
        Me.SplitContainer8.Panel2.SuspendLayout()
        Me.SplitContainer8.SuspendLayout()
        Me.Panel51.SuspendLayout()
        Me.Panel46.SuspendLayout()
        Me.Panel45.SuspendLayout()
        Me.Panel44.SuspendLayout()
        Me.Panel43.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Aleado_14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inox_14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AC_14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Aleado_13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inox_13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AC_13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Aleado_12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inox_12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AC_12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Aleado_11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inox_11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AC_11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Aleado_10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inox_10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AC_10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Aleado_9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inox_9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AC_9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Aleado_8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inox_8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AC_8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Aleado_7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inox_7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AC_7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Aleado_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inox_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AC_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Aleado_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inox_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AC_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Aleado_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inox_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AC_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Aleado_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inox_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AC_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Aleado_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inox_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AC_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Aleado_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inox_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AC_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView22, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage9)
        Me.TabControl1.Controls.Add(Me.TabPage10)
        Me.TabControl1.Controls.Add(Me.TabPage12)
        Me.TabControl1.Controls.Add(Me.TabPage13)
        Me.TabControl1.Controls.Add(Me.TabPage14)
        Me.TabControl1.Controls.Add(Me.TabPage15)
        Me.TabControl1.Controls.Add(Me.TabPage16)
        Me.TabControl1.Controls.Add(Me.TabPage17)
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Location = New System.Drawing.Point(4, 41)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Size = New System.Drawing.Size(1532, 855)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.TabIndex = 11
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox16)
        Me.TabPage2.Controls.Add(Me.GroupBox15)
        Me.TabPage2.Controls.Add(Me.Button31)
        Me.TabPage2.Controls.Add(Me.GroupBox17)
        Me.TabPage2.Controls.Add(Me.GroupBox18)
        Me.TabPage2.Controls.Add(Me.DataGridView17)
        Me.TabPage2.Controls.Add(Me.Panel5)
        Me.TabPage2.AutoScroll = True
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(1524, 829)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Producción"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.TabControl4)
        Me.TabPage3.Controls.Add(Me.TabControl2)
        Me.TabPage3.AutoScroll = True
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(1524, 829)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Remesas e informes"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(582, 8)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox1.TabIndex = 5
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(80, 20)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox2.TabIndex = 1
        '
        'ComboBox3
        '
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Location = New System.Drawing.Point(331, 20)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox3.TabIndex = 3
        '
        'ComboBox4
        '
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Location = New System.Drawing.Point(574, 20)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox4.TabIndex = 5
        '
        'ComboBox5
        '
        Me.ComboBox5.FormattingEnabled = True
        Me.ComboBox5.Location = New System.Drawing.Point(817, 20)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox5.TabIndex = 7
        '
        'ComboBox6
        '
        Me.ComboBox6.FormattingEnabled = True
        Me.ComboBox6.Location = New System.Drawing.Point(1046, 20)
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox6.TabIndex = 9
        '
        'ComboBox7
        '
        Me.ComboBox7.FormattingEnabled = True
        Me.ComboBox7.Location = New System.Drawing.Point(1282, 20)
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox7.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox7.TabIndex = 11
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(495, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Isométrico"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(66, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Diámetro"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(266, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Sistema"
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(760, 23)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(51, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Unidad"
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(517, 23)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(51, 13)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Módulo"
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(1232, 23)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(37, 13)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Línea"
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(1003, 23)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(44, 13)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Hoja"
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(1468, 20)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(10, 13)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = ""
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox13)
        Me.TabPage1.Controls.Add(Me.GroupBox5)
        Me.TabPage1.Controls.Add(Me.Button8)
        Me.TabPage1.Controls.Add(Me.Button51)
        Me.TabPage1.Controls.Add(Me.Button2)
        Me.TabPage1.Controls.Add(Me.DataGridView1)
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox8)
        Me.TabPage1.Controls.Add(Me.GroupBox12)
        Me.TabPage1.Controls.Add(Me.GroupBox43)
        Me.TabPage1.AutoScroll = True
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1524, 829)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Isométrico y uniones"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(332, 111)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(160, 25)
        Me.Button3.TabIndex = 35
        Me.Button3.Text = "Eliminar isométrico"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(1177, 78)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(138, 25)
        Me.Button1.TabIndex = 32
        Me.Button1.Text = "Crear isométrico"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.TextBox3)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.TextBox2)
        Me.GroupBox2.Controls.Add(Me.DateTimePicker1)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 1071)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(760, 48)
        Me.GroupBox2.TabIndex = 8
        Me.GroupBox2.Text = ""
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.ComboBox13)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.ComboBox12)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.ComboBox11)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.ComboBox10)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.ComboBox9)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.ComboBox8)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 985)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(760, 78)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.Text = ""
        '
        'ComboBox13
        '
        Me.ComboBox13.FormattingEnabled = True
        Me.ComboBox13.Location = New System.Drawing.Point(24, 20)
        Me.ComboBox13.Name = "ComboBox13"
        Me.ComboBox13.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox13.TabIndex = 1
        Me.ComboBox13.Enabled = False
        '
        'ComboBox12
        '
        Me.ComboBox12.FormattingEnabled = True
        Me.ComboBox12.Location = New System.Drawing.Point(226, 20)
        Me.ComboBox12.Name = "ComboBox12"
        Me.ComboBox12.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox12.TabIndex = 3
        Me.ComboBox12.Enabled = False
        '
        'ComboBox11
        '
        Me.ComboBox11.FormattingEnabled = True
        Me.ComboBox11.Location = New System.Drawing.Point(428, 20)
        Me.ComboBox11.Name = "ComboBox11"
        Me.ComboBox11.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox11.TabIndex = 5
        Me.ComboBox11.Enabled = False
        '
        'ComboBox10
        '
        Me.ComboBox10.FormattingEnabled = True
        Me.ComboBox10.Location = New System.Drawing.Point(24, 49)
        Me.ComboBox10.Name = "ComboBox10"
        Me.ComboBox10.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox10.TabIndex = 7
        Me.ComboBox10.Enabled = False
        '
        'ComboBox9
        '
        Me.ComboBox9.FormattingEnabled = True
        Me.ComboBox9.Location = New System.Drawing.Point(226, 49)
        Me.ComboBox9.Name = "ComboBox9"
        Me.ComboBox9.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox9.TabIndex = 9
        Me.ComboBox9.Enabled = False
        '
        'ComboBox8
        '
        Me.ComboBox8.FormattingEnabled = True
        Me.ComboBox8.Location = New System.Drawing.Point(428, 49)
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox8.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox8.TabIndex = 11
        Me.ComboBox8.Enabled = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(8, 23)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(10, 13)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = ""
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(210, 23)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(10, 13)
        Me.Label14.TabIndex = 2
        Me.Label14.Text = ""
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(412, 23)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(10, 13)
        Me.Label13.TabIndex = 4
        Me.Label13.Text = ""
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(8, 52)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(10, 13)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = ""
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(210, 52)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(10, 13)
        Me.Label11.TabIndex = 8
        Me.Label11.Text = ""
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(412, 52)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(10, 13)
        Me.Label10.TabIndex = 10
        Me.Label10.Text = ""
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(24, 20)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(110, 20)
        Me.TextBox3.TabIndex = 1
        Me.TextBox3.Enabled = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(8, 23)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(10, 13)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = ""
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(166, 20)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(110, 20)
        Me.TextBox2.TabIndex = 3
        Me.TextBox2.Enabled = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(150, 23)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(10, 13)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = ""
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(279, 81)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(110, 13)
        Me.Label16.TabIndex = 27
        Me.Label16.Text = "Fecha revisión"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(292, 20)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(220, 20)
        Me.DateTimePicker1.TabIndex = 4
        Me.DateTimePicker1.Enabled = False
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Location = New System.Drawing.Point(395, 78)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(220, 20)
        Me.DateTimePicker2.TabIndex = 28
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(1151, 78)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(10, 13)
        Me.Label25.TabIndex = 31
        Me.Label25.Text = ""
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(8, 81)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(139, 13)
        Me.Label24.TabIndex = 25
        Me.Label24.Text = "Siguiente revisión"
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(153, 78)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(110, 20)
        Me.TextBox4.TabIndex = 26
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(8, 81)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(132, 13)
        Me.Label26.TabIndex = 20
        Me.Label26.Text = "Nº uniones nuevas"
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(146, 78)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(110, 20)
        Me.TextBox5.TabIndex = 21
        '
        'DataGridView1
        '
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Location = New System.Drawing.Point(8, 312)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(1490, 380)
        Me.DataGridView1.TabIndex = 5
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(566, 78)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(109, 25)
        Me.Button9.TabIndex = 24
        Me.Button9.Text = "Quitar filas"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(272, 78)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(138, 25)
        Me.Button10.TabIndex = 22
        Me.Button10.Text = "Copiar atributos"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(426, 78)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(124, 25)
        Me.Button11.TabIndex = 23
        Me.Button11.Text = "Duplicar unión"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.GroupBox3)
        Me.TabPage4.AutoScroll = True
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(1524, 829)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Fechas"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.CheckBox1)
        Me.GroupBox3.Controls.Add(Me.DateTimePicker3)
        Me.GroupBox3.Controls.Add(Me.CheckBox2)
        Me.GroupBox3.Controls.Add(Me.DateTimePicker4)
        Me.GroupBox3.Controls.Add(Me.CheckBox3)
        Me.GroupBox3.Controls.Add(Me.DateTimePicker5)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(500, 104)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.Text = ""
        '
        'DateTimePicker5
        '
        Me.DateTimePicker5.Location = New System.Drawing.Point(8, 76)
        Me.DateTimePicker5.Name = "DateTimePicker5"
        Me.DateTimePicker5.Size = New System.Drawing.Size(220, 20)
        Me.DateTimePicker5.TabIndex = 5
        Me.DateTimePicker5.Enabled = False
        '
        'DateTimePicker4
        '
        Me.DateTimePicker4.Location = New System.Drawing.Point(8, 48)
        Me.DateTimePicker4.Name = "DateTimePicker4"
        Me.DateTimePicker4.Size = New System.Drawing.Size(220, 20)
        Me.DateTimePicker4.TabIndex = 3
        Me.DateTimePicker4.Enabled = False
        '
        'DateTimePicker3
        '
        Me.DateTimePicker3.Location = New System.Drawing.Point(54, 20)
        Me.DateTimePicker3.Name = "DateTimePicker3"
        Me.DateTimePicker3.Size = New System.Drawing.Size(220, 20)
        Me.DateTimePicker3.TabIndex = 1
        Me.DateTimePicker3.Enabled = False
        '
        'CheckBox3
        '
        Me.CheckBox3.Location = New System.Drawing.Point(244, 48)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(30, 17)
        Me.CheckBox3.TabIndex = 4
        Me.CheckBox3.Text = ""
        Me.CheckBox3.UseVisualStyleBackColor = True
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Enabled = False
        '
        'CheckBox2
        '
        Me.CheckBox2.Location = New System.Drawing.Point(290, 20)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(30, 17)
        Me.CheckBox2.TabIndex = 2
        Me.CheckBox2.Text = ""
        Me.CheckBox2.UseVisualStyleBackColor = True
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Enabled = False
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(8, 20)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(30, 17)
        Me.CheckBox1.TabIndex = 0
        Me.CheckBox1.Text = ""
        Me.CheckBox1.UseVisualStyleBackColor = True
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Enabled = False
        '
        'TabControl4
        '
        Me.TabControl4.Controls.Add(Me.TabPage19)
        Me.TabControl4.Controls.Add(Me.TabPage11)
        Me.TabControl4.Location = New System.Drawing.Point(8, 8)
        Me.TabControl4.Name = "TabControl4"
        Me.TabControl4.Size = New System.Drawing.Size(1496, 185)
        Me.TabControl4.SelectedIndex = 0
        Me.TabControl4.TabIndex = 1
        '
        'TabPage19
        '
        Me.TabPage19.Controls.Add(Me.Label29)
        Me.TabPage19.Controls.Add(Me.ComboBox22)
        Me.TabPage19.Controls.Add(Me.Button56)
        Me.TabPage19.Controls.Add(Me.Label31)
        Me.TabPage19.Controls.Add(Me.ComboBox21)
        Me.TabPage19.Controls.Add(Me.Label32)
        Me.TabPage19.Controls.Add(Me.DateTimePicker9)
        Me.TabPage19.Controls.Add(Me.Label30)
        Me.TabPage19.Controls.Add(Me.DateTimePicker7)
        Me.TabPage19.Controls.Add(Me.GroupBox14)
        Me.TabPage19.Controls.Add(Me.Button49)
        Me.TabPage19.Controls.Add(Me.Button14)
        Me.TabPage19.Controls.Add(Me.Label73)
        Me.TabPage19.AutoScroll = True
        Me.TabPage19.Name = "TabPage19"
        Me.TabPage19.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage19.Size = New System.Drawing.Size(1488, 159)
        Me.TabPage19.TabIndex = 0
        Me.TabPage19.Text = "Remesa"
        Me.TabPage19.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(609, 41)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(124, 25)
        Me.Button14.TabIndex = 11
        Me.Button14.Text = "Remesa a Excel"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(685, 11)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(88, 13)
        Me.Label32.TabIndex = 5
        Me.Label32.Text = "Fecha aviso"
        '
        'DateTimePicker9
        '
        Me.DateTimePicker9.Location = New System.Drawing.Point(779, 8)
        Me.DateTimePicker9.Name = "DateTimePicker9"
        Me.DateTimePicker9.Size = New System.Drawing.Size(220, 20)
        Me.DateTimePicker9.TabIndex = 6
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(8, 11)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(51, 13)
        Me.Label29.TabIndex = 0
        Me.Label29.Text = "Remesa"
        '
        'ComboBox22
        '
        Me.ComboBox22.FormattingEnabled = True
        Me.ComboBox22.Location = New System.Drawing.Point(65, 8)
        Me.ComboBox22.Name = "ComboBox22"
        Me.ComboBox22.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox22.TabIndex = 1
        '
        'DateTimePicker7
        '
        Me.DateTimePicker7.Location = New System.Drawing.Point(1116, 8)
        Me.DateTimePicker7.Name = "DateTimePicker7"
        Me.DateTimePicker7.Size = New System.Drawing.Size(220, 20)
        Me.DateTimePicker7.TabIndex = 8
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(1015, 11)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(95, 13)
        Me.Label30.TabIndex = 7
        Me.Label30.Text = "Fecha ensayo"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(405, 11)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(88, 13)
        Me.Label31.TabIndex = 3
        Me.Label31.Text = "Laboratorio"
        '
        'ComboBox21
        '
        Me.ComboBox21.FormattingEnabled = True
        Me.ComboBox21.Location = New System.Drawing.Point(499, 8)
        Me.ComboBox21.Name = "ComboBox21"
        Me.ComboBox21.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox21.TabIndex = 4
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(749, 41)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(10, 13)
        Me.Label73.TabIndex = 12
        Me.Label73.Text = ""
        '
        'ComboBox62
        '
        Me.ComboBox62.FormattingEnabled = True
        Me.ComboBox62.Location = New System.Drawing.Point(95, 20)
        Me.ComboBox62.Name = "ComboBox62"
        Me.ComboBox62.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox62.TabIndex = 1
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(8, 23)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(73, 13)
        Me.Label72.TabIndex = 0
        Me.Label72.Text = "Armador 1"
        '
        'ComboBox61
        '
        Me.ComboBox61.FormattingEnabled = True
        Me.ComboBox61.Location = New System.Drawing.Point(87, 20)
        Me.ComboBox61.Name = "ComboBox61"
        Me.ComboBox61.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox61.TabIndex = 1
        '
        'Button31
        '
        Me.Button31.Location = New System.Drawing.Point(1280, 8)
        Me.Button31.Name = "Button31"
        Me.Button31.Size = New System.Drawing.Size(153, 25)
        Me.Button31.TabIndex = 2
        Me.Button31.Text = "Guardar producción"
        Me.Button31.UseVisualStyleBackColor = True
        '
        'DataGridView17
        '
        Me.DataGridView17.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column34, Me.Column35, Me.Column36, Me.Column37, Me.Column38, Me.Column21, Me.Column9, Me.Column10, Me.Column11, Me.Column12, Me.Column13, Me.Column16, Me.Column17})
        Me.DataGridView17.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView17.AllowUserToAddRows = False
        Me.DataGridView17.Location = New System.Drawing.Point(8, 343)
        Me.DataGridView17.Name = "DataGridView17"
        Me.DataGridView17.Size = New System.Drawing.Size(1000, 200)
        Me.DataGridView17.TabIndex = 5
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(874, 11)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(66, 13)
        Me.Label38.TabIndex = 7
        Me.Label38.Text = "Circuito"
        '
        'ComboBox26
        '
        Me.ComboBox26.FormattingEnabled = True
        Me.ComboBox26.Location = New System.Drawing.Point(946, 8)
        Me.ComboBox26.Name = "ComboBox26"
        Me.ComboBox26.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox26.TabIndex = 8
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label76)
        Me.GroupBox4.Controls.Add(Me.ComboBox47)
        Me.GroupBox4.Controls.Add(Me.Label81)
        Me.GroupBox4.Controls.Add(Me.ComboBox42)
        Me.GroupBox4.Controls.Add(Me.Label82)
        Me.GroupBox4.Controls.Add(Me.DateTimePicker8)
        Me.GroupBox4.Controls.Add(Me.Label80)
        Me.GroupBox4.Controls.Add(Me.ComboBox43)
        Me.GroupBox4.Controls.Add(Me.Button47)
        Me.GroupBox4.Controls.Add(Me.Label114)
        Me.GroupBox4.Controls.Add(Me.TextBox21)
        Me.GroupBox4.Controls.Add(Me.Label95)
        Me.GroupBox4.Controls.Add(Me.TextBox14)
        Me.GroupBox4.Controls.Add(Me.Label83)
        Me.GroupBox4.Controls.Add(Me.TextBox12)
        Me.GroupBox4.Controls.Add(Me.Label84)
        Me.GroupBox4.Controls.Add(Me.TextBox15)
        Me.GroupBox4.Controls.Add(Me.Label94)
        Me.GroupBox4.Controls.Add(Me.TextBox13)
        Me.GroupBox4.Controls.Add(Me.Label118)
        Me.GroupBox4.Controls.Add(Me.TextBox10)
        Me.GroupBox4.Controls.Add(Me.Label117)
        Me.GroupBox4.Controls.Add(Me.TextBox26)
        Me.GroupBox4.Controls.Add(Me.Label116)
        Me.GroupBox4.Controls.Add(Me.TextBox40)
        Me.GroupBox4.Controls.Add(Me.Label173)
        Me.GroupBox4.Controls.Add(Me.TextBox27)
        Me.GroupBox4.Controls.Add(Me.Label115)
        Me.GroupBox4.Controls.Add(Me.TextBox41)
        Me.GroupBox4.Controls.Add(Me.DateTimePicker11)
        Me.GroupBox4.Controls.Add(Me.DateTimePicker10)
        Me.GroupBox4.Controls.Add(Me.DataGridView20)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 700)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(1490, 277)
        Me.GroupBox4.TabIndex = 6
        Me.GroupBox4.Text = "Spools"
        '
        'DataGridView20
        '
        Me.DataGridView20.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView20.Location = New System.Drawing.Point(8, 109)
        Me.DataGridView20.Name = "DataGridView20"
        Me.DataGridView20.Size = New System.Drawing.Size(700, 160)
        Me.DataGridView20.TabIndex = 31
        '
        'Button47
        '
        Me.Button47.Location = New System.Drawing.Point(1141, 20)
        Me.Button47.Name = "Button47"
        Me.Button47.Size = New System.Drawing.Size(102, 25)
        Me.Button47.TabIndex = 8
        Me.Button47.Text = "Crear spool"
        Me.Button47.UseVisualStyleBackColor = True
        '
        'DateTimePicker24
        '
        Me.DateTimePicker24.Location = New System.Drawing.Point(109, 49)
        Me.DateTimePicker24.Name = "DateTimePicker24"
        Me.DateTimePicker24.Size = New System.Drawing.Size(220, 20)
        Me.DateTimePicker24.TabIndex = 5
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(8, 52)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(95, 13)
        Me.Label42.TabIndex = 4
        Me.Label42.Text = "Fecha armado"
        '
        'Button50
        '
        Me.Button50.Location = New System.Drawing.Point(352, 49)
        Me.Button50.Name = "Button50"
        Me.Button50.Size = New System.Drawing.Size(138, 25)
        Me.Button50.TabIndex = 6
        Me.Button50.Text = "Añadir soldadura"
        Me.Button50.UseVisualStyleBackColor = True
        '
        'Button30
        '
        Me.Button30.Location = New System.Drawing.Point(345, 49)
        Me.Button30.Name = "Button30"
        Me.Button30.Size = New System.Drawing.Size(116, 25)
        Me.Button30.TabIndex = 6
        Me.Button30.Text = "Añadir armado"
        Me.Button30.UseVisualStyleBackColor = True
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(8, 52)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(102, 13)
        Me.Label78.TabIndex = 4
        Me.Label78.Text = "Fecha soldado"
        '
        'ComboBox28
        '
        Me.ComboBox28.FormattingEnabled = True
        Me.ComboBox28.Location = New System.Drawing.Point(368, 20)
        Me.ComboBox28.Name = "ComboBox28"
        Me.ComboBox28.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox28.TabIndex = 3
        '
        'DateTimePicker25
        '
        Me.DateTimePicker25.Location = New System.Drawing.Point(116, 49)
        Me.DateTimePicker25.Name = "DateTimePicker25"
        Me.DateTimePicker25.Size = New System.Drawing.Size(220, 20)
        Me.DateTimePicker25.TabIndex = 5
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(281, 23)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(81, 13)
        Me.Label77.TabIndex = 2
        Me.Label77.Text = "Soldador 2"
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(8, 23)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(81, 13)
        Me.Label75.TabIndex = 0
        Me.Label75.Text = "Soldador 1"
        '
        'ComboBox27
        '
        Me.ComboBox27.FormattingEnabled = True
        Me.ComboBox27.Location = New System.Drawing.Point(352, 20)
        Me.ComboBox27.Name = "ComboBox27"
        Me.ComboBox27.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox27.TabIndex = 3
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(273, 23)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(73, 13)
        Me.Label74.TabIndex = 2
        Me.Label74.Text = "Armador 2"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(797, 23)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(66, 13)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "Rating"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(539, 23)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(81, 13)
        Me.Label20.TabIndex = 2
        Me.Label20.Text = "Schedule"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(1040, 23)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(66, 13)
        Me.Label21.TabIndex = 4
        Me.Label21.Text = "Zona trabajo"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(266, 23)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(51, 13)
        Me.Label22.TabIndex = 6
        Me.Label22.Text = "Tipo unión"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(8, 23)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(95, 13)
        Me.Label23.TabIndex = 8
        Me.Label23.Text = "Diámetro"
        '
        'ComboBox15
        '
        Me.ComboBox15.FormattingEnabled = True
        Me.ComboBox15.Location = New System.Drawing.Point(854, 20)
        Me.ComboBox15.Name = "ComboBox15"
        Me.ComboBox15.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox15.TabIndex = 7
        '
        'ComboBox16
        '
        Me.ComboBox16.FormattingEnabled = True
        Me.ComboBox16.Location = New System.Drawing.Point(611, 20)
        Me.ComboBox16.Name = "ComboBox16"
        Me.ComboBox16.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox16.TabIndex = 5
        '
        'ComboBox17
        '
        Me.ComboBox17.FormattingEnabled = True
        Me.ComboBox17.Location = New System.Drawing.Point(1141, 20)
        Me.ComboBox17.Name = "ComboBox17"
        Me.ComboBox17.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox17.TabIndex = 9
        '
        'ComboBox18
        '
        Me.ComboBox18.FormattingEnabled = True
        Me.ComboBox18.Location = New System.Drawing.Point(353, 20)
        Me.ComboBox18.Name = "ComboBox18"
        Me.ComboBox18.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox18.TabIndex = 3
        '
        'ComboBox19
        '
        Me.ComboBox19.FormattingEnabled = True
        Me.ComboBox19.Location = New System.Drawing.Point(80, 20)
        Me.ComboBox19.Name = "ComboBox19"
        Me.ComboBox19.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox19.TabIndex = 1
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(760, 52)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(139, 13)
        Me.Label18.TabIndex = 16
        Me.Label18.Text = "Pulg. equivalentes"
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(905, 49)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(110, 20)
        Me.TextBox6.TabIndex = 17
        '
        'DateTimePicker26
        '
        Me.DateTimePicker26.Location = New System.Drawing.Point(1182, 8)
        Me.DateTimePicker26.Name = "DateTimePicker26"
        Me.DateTimePicker26.Size = New System.Drawing.Size(220, 20)
        Me.DateTimePicker26.TabIndex = 10
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(1132, 11)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(44, 13)
        Me.Label79.TabIndex = 9
        Me.Label79.Text = "Fecha"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(192, 111)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(124, 25)
        Me.Button5.TabIndex = 34
        Me.Button5.Text = "Nueva revisión"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label19)
        Me.GroupBox5.Controls.Add(Me.ComboBox19)
        Me.GroupBox5.Controls.Add(Me.Label20)
        Me.GroupBox5.Controls.Add(Me.ComboBox18)
        Me.GroupBox5.Controls.Add(Me.Label21)
        Me.GroupBox5.Controls.Add(Me.ComboBox16)
        Me.GroupBox5.Controls.Add(Me.Label22)
        Me.GroupBox5.Controls.Add(Me.ComboBox15)
        Me.GroupBox5.Controls.Add(Me.Label23)
        Me.GroupBox5.Controls.Add(Me.ComboBox17)
        Me.GroupBox5.Controls.Add(Me.Label107)
        Me.GroupBox5.Controls.Add(Me.ComboBox59)
        Me.GroupBox5.Controls.Add(Me.Label122)
        Me.GroupBox5.Controls.Add(Me.ComboBox20)
        Me.GroupBox5.Controls.Add(Me.Label97)
        Me.GroupBox5.Controls.Add(Me.ComboBox63)
        Me.GroupBox5.Controls.Add(Me.Label18)
        Me.GroupBox5.Controls.Add(Me.TextBox6)
        Me.GroupBox5.Controls.Add(Me.Label196)
        Me.GroupBox5.Controls.Add(Me.TextBox16)
        Me.GroupBox5.Controls.Add(Me.Label26)
        Me.GroupBox5.Controls.Add(Me.TextBox5)
        Me.GroupBox5.Controls.Add(Me.Button10)
        Me.GroupBox5.Controls.Add(Me.Button11)
        Me.GroupBox5.Controls.Add(Me.Button9)
        Me.GroupBox5.Controls.Add(Me.Label39)
        Me.GroupBox5.Controls.Add(Me.TextBox8)
        Me.GroupBox5.Controls.Add(Me.Label43)
        Me.GroupBox5.Controls.Add(Me.TextBox9)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 160)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(1490, 111)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.Text = "Uniones nuevas"
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(8, 279)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(131, 25)
        Me.Button8.TabIndex = 2
        Me.Button8.Text = "Guardar uniones"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label86)
        Me.GroupBox8.Controls.Add(Me.TextBox11)
        Me.GroupBox8.Controls.Add(Me.Label85)
        Me.GroupBox8.Location = New System.Drawing.Point(784, 1071)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(500, 48)
        Me.GroupBox8.TabIndex = 9
        Me.GroupBox8.Text = ""
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Location = New System.Drawing.Point(8, 23)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(10, 13)
        Me.Label86.TabIndex = 0
        Me.Label86.Text = ""
        '
        'TextBox11
        '
        Me.TextBox11.Location = New System.Drawing.Point(24, 20)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(110, 20)
        Me.TextBox11.TabIndex = 1
        Me.TextBox11.Enabled = False
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Location = New System.Drawing.Point(150, 20)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(10, 13)
        Me.Label85.TabIndex = 2
        Me.Label85.Text = ""
        '
        'Button51
        '
        Me.Button51.Location = New System.Drawing.Point(155, 279)
        Me.Button51.Name = "Button51"
        Me.Button51.Size = New System.Drawing.Size(138, 25)
        Me.Button51.TabIndex = 3
        Me.Button51.Text = "Eliminar uniones"
        Me.Button51.UseVisualStyleBackColor = True
        '
        'Label97
        '
        Me.Label97.AutoSize = True
        Me.Label97.Location = New System.Drawing.Point(524, 52)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(44, 13)
        Me.Label97.TabIndex = 14
        Me.Label97.Text = "Spool"
        '
        'Button52
        '
        Me.Button52.Location = New System.Drawing.Point(768, 8)
        Me.Button52.Name = "Button52"
        Me.Button52.Size = New System.Drawing.Size(90, 25)
        Me.Button52.TabIndex = 6
        Me.Button52.Text = "Buscar"
        Me.Button52.UseVisualStyleBackColor = True
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.Label101)
        Me.GroupBox12.Controls.Add(Me.TextBox17)
        Me.GroupBox12.Controls.Add(Me.Label102)
        Me.GroupBox12.Controls.Add(Me.TextBox18)
        Me.GroupBox12.Location = New System.Drawing.Point(8, 1127)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(500, 48)
        Me.GroupBox12.TabIndex = 10
        Me.GroupBox12.Text = ""
        '
        'Label101
        '
        Me.Label101.AutoSize = True
        Me.Label101.Location = New System.Drawing.Point(8, 23)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(10, 13)
        Me.Label101.TabIndex = 0
        Me.Label101.Text = ""
        '
        'TextBox17
        '
        Me.TextBox17.Location = New System.Drawing.Point(24, 20)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Size = New System.Drawing.Size(110, 20)
        Me.TextBox17.TabIndex = 1
        Me.TextBox17.Enabled = False
        '
        'Label102
        '
        Me.Label102.AutoSize = True
        Me.Label102.Location = New System.Drawing.Point(150, 23)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(10, 13)
        Me.Label102.TabIndex = 2
        Me.Label102.Text = ""
        '
        'TextBox18
        '
        Me.TextBox18.Location = New System.Drawing.Point(166, 20)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Size = New System.Drawing.Size(110, 20)
        Me.TextBox18.TabIndex = 3
        Me.TextBox18.Enabled = False
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.Label2)
        Me.GroupBox13.Controls.Add(Me.ComboBox2)
        Me.GroupBox13.Controls.Add(Me.Label3)
        Me.GroupBox13.Controls.Add(Me.ComboBox3)
        Me.GroupBox13.Controls.Add(Me.Label4)
        Me.GroupBox13.Controls.Add(Me.ComboBox4)
        Me.GroupBox13.Controls.Add(Me.Label5)
        Me.GroupBox13.Controls.Add(Me.ComboBox5)
        Me.GroupBox13.Controls.Add(Me.Label6)
        Me.GroupBox13.Controls.Add(Me.ComboBox6)
        Me.GroupBox13.Controls.Add(Me.Label7)
        Me.GroupBox13.Controls.Add(Me.ComboBox7)
        Me.GroupBox13.Controls.Add(Me.Label8)
        Me.GroupBox13.Controls.Add(Me.Label105)
        Me.GroupBox13.Controls.Add(Me.ComboBox57)
        Me.GroupBox13.Controls.Add(Me.Label106)
        Me.GroupBox13.Controls.Add(Me.ComboBox58)
        Me.GroupBox13.Controls.Add(Me.Label103)
        Me.GroupBox13.Controls.Add(Me.ComboBox55)
        Me.GroupBox13.Controls.Add(Me.Label104)
        Me.GroupBox13.Controls.Add(Me.ComboBox56)
        Me.GroupBox13.Controls.Add(Me.Label108)
        Me.GroupBox13.Controls.Add(Me.TextBox19)
        Me.GroupBox13.Controls.Add(Me.Label197)
        Me.GroupBox13.Controls.Add(Me.TextBox1)
        Me.GroupBox13.Controls.Add(Me.Label24)
        Me.GroupBox13.Controls.Add(Me.TextBox4)
        Me.GroupBox13.Controls.Add(Me.Label16)
        Me.GroupBox13.Controls.Add(Me.DateTimePicker2)
        Me.GroupBox13.Controls.Add(Me.Label199)
        Me.GroupBox13.Controls.Add(Me.TextBox51)
        Me.GroupBox13.Controls.Add(Me.Label25)
        Me.GroupBox13.Controls.Add(Me.Button1)
        Me.GroupBox13.Controls.Add(Me.Button54)
        Me.GroupBox13.Controls.Add(Me.Button5)
        Me.GroupBox13.Controls.Add(Me.Button3)
        Me.GroupBox13.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(1490, 144)
        Me.GroupBox13.TabIndex = 0
        Me.GroupBox13.Text = "Isométrico"
        '
        'Button54
        '
        Me.Button54.Location = New System.Drawing.Point(8, 111)
        Me.Button54.Name = "Button54"
        Me.Button54.Size = New System.Drawing.Size(168, 25)
        Me.Button54.TabIndex = 33
        Me.Button54.Text = "Modificar isométrico"
        Me.Button54.UseVisualStyleBackColor = True
        '
        'Label105
        '
        Me.Label105.AutoSize = True
        Me.Label105.Location = New System.Drawing.Point(8, 52)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(110, 13)
        Me.Label105.TabIndex = 13
        Me.Label105.Text = "Especificación"
        Me.Label105.ForeColor = System.Drawing.Color.Blue
        '
        'ComboBox57
        '
        Me.ComboBox57.FormattingEnabled = True
        Me.ComboBox57.Location = New System.Drawing.Point(124, 49)
        Me.ComboBox57.Name = "ComboBox57"
        Me.ComboBox57.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox57.TabIndex = 14
        '
        'Label106
        '
        Me.Label106.AutoSize = True
        Me.Label106.Location = New System.Drawing.Point(310, 52)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(73, 13)
        Me.Label106.TabIndex = 15
        Me.Label106.Text = "Categoría"
        Me.Label106.ForeColor = System.Drawing.Color.Blue
        '
        'ComboBox58
        '
        Me.ComboBox58.FormattingEnabled = True
        Me.ComboBox58.Location = New System.Drawing.Point(389, 49)
        Me.ComboBox58.Name = "ComboBox58"
        Me.ComboBox58.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox58.TabIndex = 16
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.Label99)
        Me.GroupBox11.Controls.Add(Me.ComboBox54)
        Me.GroupBox11.Controls.Add(Me.Button58)
        Me.GroupBox11.Controls.Add(Me.Button12)
        Me.GroupBox11.Controls.Add(Me.Button55)
        Me.GroupBox11.Controls.Add(Me.Label100)
        Me.GroupBox11.Controls.Add(Me.DateTimePicker6)
        Me.GroupBox11.Controls.Add(Me.Label44)
        Me.GroupBox11.Controls.Add(Me.ComboBox29)
        Me.GroupBox11.Controls.Add(Me.Label110)
        Me.GroupBox11.Controls.Add(Me.TextBox20)
        Me.GroupBox11.Controls.Add(Me.CheckBox4)
        Me.GroupBox11.Controls.Add(Me.Button53)
        Me.GroupBox11.Controls.Add(Me.Label109)
        Me.GroupBox11.Controls.Add(Me.ComboBox14)
        Me.GroupBox11.Controls.Add(Me.Button59)
        Me.GroupBox11.Controls.Add(Me.Button60)
        Me.GroupBox11.Controls.Add(Me.Button6)
        Me.GroupBox11.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(900, 148)
        Me.GroupBox11.TabIndex = 0
        Me.GroupBox11.Text = "Informe"
        '
        'Label99
        '
        Me.Label99.AutoSize = True
        Me.Label99.Location = New System.Drawing.Point(8, 23)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(59, 13)
        Me.Label99.TabIndex = 0
        Me.Label99.Text = "Informe"
        '
        'Button53
        '
        Me.Button53.Location = New System.Drawing.Point(192, 82)
        Me.Button53.Name = "Button53"
        Me.Button53.Size = New System.Drawing.Size(116, 25)
        Me.Button53.TabIndex = 12
        Me.Button53.Text = "Crear informe"
        Me.Button53.UseVisualStyleBackColor = True
        '
        'Label100
        '
        Me.Label100.AutoSize = True
        Me.Label100.Location = New System.Drawing.Point(8, 56)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(102, 13)
        Me.Label100.TabIndex = 5
        Me.Label100.Text = "Fecha informe"
        '
        'DateTimePicker6
        '
        Me.DateTimePicker6.Location = New System.Drawing.Point(116, 53)
        Me.DateTimePicker6.Name = "DateTimePicker6"
        Me.DateTimePicker6.Size = New System.Drawing.Size(220, 20)
        Me.DateTimePicker6.TabIndex = 6
        '
        'ComboBox54
        '
        Me.ComboBox54.FormattingEnabled = True
        Me.ComboBox54.Location = New System.Drawing.Point(73, 20)
        Me.ComboBox54.Name = "ComboBox54"
        Me.ComboBox54.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox54.TabIndex = 1
        '
        'Label103
        '
        Me.Label103.AutoSize = True
        Me.Label103.Location = New System.Drawing.Point(575, 52)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(66, 13)
        Me.Label103.TabIndex = 17
        Me.Label103.Text = "Servicio"
        Me.Label103.ForeColor = System.Drawing.Color.Blue
        '
        'ComboBox55
        '
        Me.ComboBox55.FormattingEnabled = True
        Me.ComboBox55.Location = New System.Drawing.Point(647, 49)
        Me.ComboBox55.Name = "ComboBox55"
        Me.ComboBox55.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox55.TabIndex = 18
        '
        'Label104
        '
        Me.Label104.AutoSize = True
        Me.Label104.Location = New System.Drawing.Point(833, 52)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(66, 13)
        Me.Label104.TabIndex = 19
        Me.Label104.Text = "Material"
        Me.Label104.ForeColor = System.Drawing.Color.Blue
        '
        'ComboBox56
        '
        Me.ComboBox56.FormattingEnabled = True
        Me.ComboBox56.Location = New System.Drawing.Point(905, 49)
        Me.ComboBox56.Name = "ComboBox56"
        Me.ComboBox56.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox56.TabIndex = 20
        '
        'Label108
        '
        Me.Label108.AutoSize = True
        Me.Label108.Location = New System.Drawing.Point(1091, 52)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(51, 13)
        Me.Label108.TabIndex = 21
        Me.Label108.Text = "Código"
        '
        'TextBox19
        '
        Me.TextBox19.Location = New System.Drawing.Point(1148, 49)
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Size = New System.Drawing.Size(110, 20)
        Me.TextBox19.TabIndex = 22
        '
        'Button55
        '
        Me.Button55.Location = New System.Drawing.Point(517, 20)
        Me.Button55.Name = "Button55"
        Me.Button55.Size = New System.Drawing.Size(189, 25)
        Me.Button55.TabIndex = 4
        Me.Button55.Text = "Resultados de la remesa"
        Me.Button55.UseVisualStyleBackColor = True
        '
        'Button49
        '
        Me.Button49.Location = New System.Drawing.Point(484, 41)
        Me.Button49.Name = "Button49"
        Me.Button49.Size = New System.Drawing.Size(109, 25)
        Me.Button49.TabIndex = 10
        Me.Button49.Text = "Crear remesa"
        Me.Button49.UseVisualStyleBackColor = True
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.RadioButton1)
        Me.GroupBox14.Controls.Add(Me.RadioButton2)
        Me.GroupBox14.Controls.Add(Me.RadioButton3)
        Me.GroupBox14.Controls.Add(Me.RadioButton4)
        Me.GroupBox14.Location = New System.Drawing.Point(8, 41)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(460, 45)
        Me.GroupBox14.TabIndex = 9
        Me.GroupBox14.Text = "Ventana"
        '
        'RadioButton4
        '
        Me.RadioButton4.Location = New System.Drawing.Point(261, 20)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(81, 17)
        Me.RadioButton4.TabIndex = 3
        Me.RadioButton4.Text = "Urgente"
        Me.RadioButton4.UseVisualStyleBackColor = True
        Me.RadioButton4.AutoSize = True
        '
        'RadioButton3
        '
        Me.RadioButton3.Location = New System.Drawing.Point(179, 20)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(66, 17)
        Me.RadioButton3.TabIndex = 2
        Me.RadioButton3.Text = "Noche"
        Me.RadioButton3.UseVisualStyleBackColor = True
        Me.RadioButton3.AutoSize = True
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(97, 20)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(66, 17)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.Text = "Tarde"
        Me.RadioButton2.UseVisualStyleBackColor = True
        Me.RadioButton2.AutoSize = True
        '
        'RadioButton1
        '
        Me.RadioButton1.Location = New System.Drawing.Point(8, 20)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(73, 17)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.Text = "Mañana"
        Me.RadioButton1.UseVisualStyleBackColor = True
        Me.RadioButton1.AutoSize = True
        '
        'Button56
        '
        Me.Button56.Location = New System.Drawing.Point(251, 8)
        Me.Button56.Name = "Button56"
        Me.Button56.Size = New System.Drawing.Size(138, 25)
        Me.Button56.TabIndex = 2
        Me.Button56.Text = "Recargar remesas"
        Me.Button56.UseVisualStyleBackColor = True
        '
        'TextBox20
        '
        Me.TextBox20.Location = New System.Drawing.Point(733, 53)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Size = New System.Drawing.Size(110, 20)
        Me.TextBox20.TabIndex = 10
        '
        'Label110
        '
        Me.Label110.AutoSize = True
        Me.Label110.Location = New System.Drawing.Point(632, 56)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(95, 13)
        Me.Label110.TabIndex = 9
        Me.Label110.Text = "Nº documento"
        '
        'Label109
        '
        Me.Label109.AutoSize = True
        Me.Label109.Location = New System.Drawing.Point(324, 85)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(59, 13)
        Me.Label109.TabIndex = 13
        Me.Label109.Text = "Carpeta"
        '
        'Button60
        '
        Me.Button60.Location = New System.Drawing.Point(707, 82)
        Me.Button60.Name = "Button60"
        Me.Button60.Size = New System.Drawing.Size(124, 25)
        Me.Button60.TabIndex = 16
        Me.Button60.Text = "Buscar carpeta"
        Me.Button60.UseVisualStyleBackColor = True
        '
        'Button59
        '
        Me.Button59.Location = New System.Drawing.Point(575, 82)
        Me.Button59.Name = "Button59"
        Me.Button59.Size = New System.Drawing.Size(116, 25)
        Me.Button59.TabIndex = 15
        Me.Button59.Text = "Crear carpeta"
        Me.Button59.UseVisualStyleBackColor = True
        '
        'Button58
        '
        Me.Button58.Location = New System.Drawing.Point(259, 20)
        Me.Button58.Name = "Button58"
        Me.Button58.Size = New System.Drawing.Size(124, 25)
        Me.Button58.TabIndex = 2
        Me.Button58.Text = "Buscar informe"
        Me.Button58.UseVisualStyleBackColor = True
        '
        'ComboBox14
        '
        Me.ComboBox14.FormattingEnabled = True
        Me.ComboBox14.Location = New System.Drawing.Point(389, 82)
        Me.ComboBox14.Name = "ComboBox14"
        Me.ComboBox14.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox14.TabIndex = 14
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(352, 56)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(88, 13)
        Me.Label44.TabIndex = 7
        Me.Label44.Text = "Laboratorio"
        '
        'ComboBox29
        '
        Me.ComboBox29.FormattingEnabled = True
        Me.ComboBox29.Location = New System.Drawing.Point(446, 53)
        Me.ComboBox29.Name = "ComboBox29"
        Me.ComboBox29.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox29.TabIndex = 8
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(8, 115)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(138, 25)
        Me.Button6.TabIndex = 17
        Me.Button6.Text = "Carpeta completa"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(8, 11)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(66, 13)
        Me.Label34.TabIndex = 0
        Me.Label34.Text = "Proyecto"
        '
        'ComboBox23
        '
        Me.ComboBox23.FormattingEnabled = True
        Me.ComboBox23.Location = New System.Drawing.Point(80, 8)
        Me.ComboBox23.Name = "ComboBox23"
        Me.ComboBox23.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox23.TabIndex = 1
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(266, 11)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(37, 13)
        Me.Label35.TabIndex = 2
        Me.Label35.Text = "Obra"
        '
        'ComboBox30
        '
        Me.ComboBox30.FormattingEnabled = True
        Me.ComboBox30.Location = New System.Drawing.Point(309, 8)
        Me.ComboBox30.Name = "ComboBox30"
        Me.ComboBox30.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox30.TabIndex = 3
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(538, 49)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(131, 25)
        Me.Button16.TabIndex = 8
        Me.Button16.Text = "Asignar coladas"
        Me.Button16.UseVisualStyleBackColor = True
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(8, 52)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(66, 13)
        Me.Label46.TabIndex = 0
        Me.Label46.Text = "Material aporte"
        Me.Label46.ForeColor = System.Drawing.Color.Blue
        '
        'ComboBox33
        '
        Me.ComboBox33.FormattingEnabled = True
        Me.ComboBox33.Location = New System.Drawing.Point(131, 49)
        Me.ComboBox33.Name = "ComboBox33"
        Me.ComboBox33.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox33.TabIndex = 1
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(266, 23)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(66, 13)
        Me.Label41.TabIndex = 2
        Me.Label41.Text = "Colada 2"
        Me.Label41.ForeColor = System.Drawing.Color.Blue
        '
        'ComboBox31
        '
        Me.ComboBox31.FormattingEnabled = True
        Me.ComboBox31.Location = New System.Drawing.Point(338, 20)
        Me.ComboBox31.Name = "ComboBox31"
        Me.ComboBox31.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox31.TabIndex = 3
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(8, 23)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(117, 13)
        Me.Label45.TabIndex = 4
        Me.Label45.Text = "Colada 1"
        Me.Label45.ForeColor = System.Drawing.Color.Blue
        '
        'ComboBox32
        '
        Me.ComboBox32.FormattingEnabled = True
        Me.ComboBox32.Location = New System.Drawing.Point(80, 20)
        Me.ComboBox32.Name = "ComboBox32"
        Me.ComboBox32.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox32.TabIndex = 5
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(317, 52)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(29, 13)
        Me.Label49.TabIndex = 6
        Me.Label49.Text = "WPS"
        Me.Label49.ForeColor = System.Drawing.Color.Blue
        '
        'ComboBox34
        '
        Me.ComboBox34.FormattingEnabled = True
        Me.ComboBox34.Location = New System.Drawing.Point(352, 49)
        Me.ComboBox34.Name = "ComboBox34"
        Me.ComboBox34.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox34.TabIndex = 7
        '
        'GroupBox18
        '
        Me.GroupBox18.Controls.Add(Me.Label46)
        Me.GroupBox18.Controls.Add(Me.ComboBox33)
        Me.GroupBox18.Controls.Add(Me.Label41)
        Me.GroupBox18.Controls.Add(Me.ComboBox31)
        Me.GroupBox18.Controls.Add(Me.Label45)
        Me.GroupBox18.Controls.Add(Me.ComboBox32)
        Me.GroupBox18.Controls.Add(Me.Label49)
        Me.GroupBox18.Controls.Add(Me.ComboBox34)
        Me.GroupBox18.Controls.Add(Me.Button16)
        Me.GroupBox18.Controls.Add(Me.Label50)
        Me.GroupBox18.Controls.Add(Me.Label51)
        Me.GroupBox18.Controls.Add(Me.Label52)
        Me.GroupBox18.Controls.Add(Me.Label53)
        Me.GroupBox18.Controls.Add(Me.Label54)
        Me.GroupBox18.Controls.Add(Me.Label55)
        Me.GroupBox18.Controls.Add(Me.Label56)
        Me.GroupBox18.Controls.Add(Me.Label57)
        Me.GroupBox18.Controls.Add(Me.Label58)
        Me.GroupBox18.Controls.Add(Me.Label59)
        Me.GroupBox18.Controls.Add(Me.Label60)
        Me.GroupBox18.Controls.Add(Me.Label61)
        Me.GroupBox18.Location = New System.Drawing.Point(8, 232)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(760, 103)
        Me.GroupBox18.TabIndex = 4
        Me.GroupBox18.Text = "Coladas y WPS"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(216, 82)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(10, 13)
        Me.Label61.TabIndex = 20
        Me.Label61.Text = ""
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(190, 82)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(10, 13)
        Me.Label60.TabIndex = 19
        Me.Label60.Text = ""
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(164, 82)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(10, 13)
        Me.Label59.TabIndex = 18
        Me.Label59.Text = ""
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(138, 82)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(10, 13)
        Me.Label58.TabIndex = 17
        Me.Label58.Text = ""
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(112, 82)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(10, 13)
        Me.Label57.TabIndex = 16
        Me.Label57.Text = ""
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(86, 82)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(10, 13)
        Me.Label56.TabIndex = 15
        Me.Label56.Text = ""
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(60, 82)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(10, 13)
        Me.Label55.TabIndex = 14
        Me.Label55.Text = ""
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(34, 82)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(10, 13)
        Me.Label54.TabIndex = 13
        Me.Label54.Text = ""
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(8, 82)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(10, 13)
        Me.Label53.TabIndex = 12
        Me.Label53.Text = ""
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(737, 49)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(10, 13)
        Me.Label52.TabIndex = 11
        Me.Label52.Text = ""
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(711, 49)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(10, 13)
        Me.Label51.TabIndex = 10
        Me.Label51.Text = ""
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(685, 49)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(10, 13)
        Me.Label50.TabIndex = 9
        Me.Label50.Text = ""
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.Label62)
        Me.TabPage5.Controls.Add(Me.ComboBox35)
        Me.TabPage5.Controls.Add(Me.RadioButton29_0)
        Me.TabPage5.Controls.Add(Me.RadioButton30_1)
        Me.TabPage5.Controls.Add(Me.Label64)
        Me.TabPage5.Controls.Add(Me.DateTimePicker14)
        Me.TabPage5.Controls.Add(Me.Label71)
        Me.TabPage5.Controls.Add(Me.TextBox42)
        Me.TabPage5.Controls.Add(Me.Button18)
        Me.TabPage5.Controls.Add(Me.Button13)
        Me.TabPage5.Controls.Add(Me.Label147)
        Me.TabPage5.Controls.Add(Me.ComboBox40)
        Me.TabPage5.Controls.Add(Me.Label70)
        Me.TabPage5.Controls.Add(Me.ComboBox41)
        Me.TabPage5.Controls.Add(Me.Label146)
        Me.TabPage5.Controls.Add(Me.GroupBox6)
        Me.TabPage5.Controls.Add(Me.Label65)
        Me.TabPage5.Controls.Add(Me.ComboBox37)
        Me.TabPage5.Controls.Add(Me.Label63)
        Me.TabPage5.Controls.Add(Me.ComboBox36)
        Me.TabPage5.Controls.Add(Me.Button17)
        Me.TabPage5.Controls.Add(Me.Label33)
        Me.TabPage5.Controls.Add(Me.ComboBox38)
        Me.TabPage5.Controls.Add(Me.Label87)
        Me.TabPage5.Controls.Add(Me.ComboBox25)
        Me.TabPage5.Controls.Add(Me.Label66)
        Me.TabPage5.Controls.Add(Me.ComboBox24)
        Me.TabPage5.Controls.Add(Me.Button21)
        Me.TabPage5.Controls.Add(Me.CheckBox39)
        Me.TabPage5.Controls.Add(Me.DataGridView3)
        Me.TabPage5.Controls.Add(Me.Panel2)
        Me.TabPage5.AutoScroll = True
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(1524, 829)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Circuitos"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(8, 97)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(44, 13)
        Me.Label65.TabIndex = 16
        Me.Label65.Text = "Línea"
        '
        'ComboBox37
        '
        Me.ComboBox37.FormattingEnabled = True
        Me.ComboBox37.Location = New System.Drawing.Point(58, 94)
        Me.ComboBox37.Name = "ComboBox37"
        Me.ComboBox37.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox37.TabIndex = 17
        '
        'Button17
        '
        Me.Button17.Location = New System.Drawing.Point(517, 94)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(146, 25)
        Me.Button17.TabIndex = 20
        Me.Button17.Text = "Meter en circuito"
        Me.Button17.UseVisualStyleBackColor = True
        '
        'Button18
        '
        Me.Button18.Location = New System.Drawing.Point(1119, 8)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(124, 25)
        Me.Button18.TabIndex = 8
        Me.Button18.Text = "Crear circuito"
        Me.Button18.UseVisualStyleBackColor = True
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(8, 11)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(66, 13)
        Me.Label62.TabIndex = 0
        Me.Label62.Text = "Circuito"
        '
        'ComboBox35
        '
        Me.ComboBox35.FormattingEnabled = True
        Me.ComboBox35.Location = New System.Drawing.Point(80, 8)
        Me.ComboBox35.Name = "ComboBox35"
        Me.ComboBox35.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox35.TabIndex = 1
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(591, 11)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(95, 13)
        Me.Label64.TabIndex = 4
        Me.Label64.Text = "Fecha límite"
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.Label67)
        Me.TabPage6.Controls.Add(Me.ComboBox39)
        Me.TabPage6.Controls.Add(Me.GroupBox44)
        Me.TabPage6.Controls.Add(Me.GroupBox20)
        Me.TabPage6.Controls.Add(Me.Button19)
        Me.TabPage6.Controls.Add(Me.Button22)
        Me.TabPage6.Controls.Add(Me.Button23)
        Me.TabPage6.Controls.Add(Me.Button35)
        Me.TabPage6.Controls.Add(Me.Button4)
        Me.TabPage6.Controls.Add(Me.Button20)
        Me.TabPage6.Controls.Add(Me.GroupBox23)
        Me.TabPage6.Controls.Add(Me.GroupBox37)
        Me.TabPage6.Controls.Add(Me.GroupBox21)
        Me.TabPage6.Controls.Add(Me.Label27)
        Me.TabPage6.Controls.Add(Me.Label37)
        Me.TabPage6.Controls.Add(Me.Label125)
        Me.TabPage6.Controls.Add(Me.Label126)
        Me.TabPage6.Controls.Add(Me.Label127)
        Me.TabPage6.Controls.Add(Me.Label128)
        Me.TabPage6.Controls.Add(Me.Label129)
        Me.TabPage6.Controls.Add(Me.Label130)
        Me.TabPage6.Controls.Add(Me.Label131)
        Me.TabPage6.Controls.Add(Me.Label132)
        Me.TabPage6.Controls.Add(Me.Label133)
        Me.TabPage6.Controls.Add(Me.Label134)
        Me.TabPage6.Controls.Add(Me.Label135)
        Me.TabPage6.Controls.Add(Me.Label136)
        Me.TabPage6.Controls.Add(Me.Label138)
        Me.TabPage6.Controls.Add(Me.Panel1)
        Me.TabPage6.AutoScroll = True
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(1524, 829)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Porcentajes END"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(8, 11)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(44, 13)
        Me.Label67.TabIndex = 0
        Me.Label67.Text = "Línea"
        '
        'ComboBox39
        '
        Me.ComboBox39.FormattingEnabled = True
        Me.ComboBox39.Location = New System.Drawing.Point(58, 8)
        Me.ComboBox39.Name = "ComboBox39"
        Me.ComboBox39.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox39.TabIndex = 1
        '
        'GroupBox20
        '
        Me.GroupBox20.Controls.Add(Me.RadioButton33_1)
        Me.GroupBox20.Controls.Add(Me.RadioButton36_2)
        Me.GroupBox20.Controls.Add(Me.RadioButton40_3)
        Me.GroupBox20.Controls.Add(Me.RadioButton38_4)
        Me.GroupBox20.Controls.Add(Me.RadioButton34_5)
        Me.GroupBox20.Controls.Add(Me.RadioButton37_6)
        Me.GroupBox20.Controls.Add(Me.RadioButton41_7)
        Me.GroupBox20.Controls.Add(Me.RadioButton42_8)
        Me.GroupBox20.Controls.Add(Me.RadioButton35_15)
        Me.GroupBox20.Controls.Add(Me.RadioButton31_16)
        Me.GroupBox20.Controls.Add(Me.RadioButton32_17)
        Me.GroupBox20.Location = New System.Drawing.Point(8, 61)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(1490, 45)
        Me.GroupBox20.TabIndex = 3
        Me.GroupBox20.Text = "Ensayo"
        '
        'Button20
        '
        Me.Button20.Location = New System.Drawing.Point(750, 114)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(60, 25)
        Me.Button20.TabIndex = 9
        Me.Button20.Text = ""
        Me.Button20.UseVisualStyleBackColor = True
        Me.Button20.Enabled = False
        '
        'Button19
        '
        Me.Button19.Location = New System.Drawing.Point(8, 114)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(160, 25)
        Me.Button19.TabIndex = 4
        Me.Button19.Text = "Guardar porcentajes"
        Me.Button19.UseVisualStyleBackColor = True
        '
        'Button21
        '
        Me.Button21.Location = New System.Drawing.Point(302, 127)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(138, 25)
        Me.Button21.TabIndex = 27
        Me.Button21.Text = "Mover a circuito"
        Me.Button21.UseVisualStyleBackColor = True
        '
        'Label147
        '
        Me.Label147.AutoSize = True
        Me.Label147.Location = New System.Drawing.Point(8, 44)
        Me.Label147.Name = "Label147"
        Me.Label147.Size = New System.Drawing.Size(102, 13)
        Me.Label147.TabIndex = 10
        Me.Label147.Text = "Subcircuito 1"
        '
        'ComboBox41
        '
        Me.ComboBox41.FormattingEnabled = True
        Me.ComboBox41.Location = New System.Drawing.Point(410, 41)
        Me.ComboBox41.Name = "ComboBox41"
        Me.ComboBox41.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox41.TabIndex = 13
        '
        'Label146
        '
        Me.Label146.AutoSize = True
        Me.Label146.Location = New System.Drawing.Point(596, 41)
        Me.Label146.Name = "Label146"
        Me.Label146.Size = New System.Drawing.Size(205, 13)
        Me.Label146.TabIndex = 14
        Me.Label146.Text = "Añadir subcircuito 1 (clic)"
        '
        'ComboBox40
        '
        Me.ComboBox40.FormattingEnabled = True
        Me.ComboBox40.Location = New System.Drawing.Point(116, 41)
        Me.ComboBox40.Name = "ComboBox40"
        Me.ComboBox40.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox40.TabIndex = 11
        '
        'RadioButton29_0
        '
        Me.RadioButton29_0.Location = New System.Drawing.Point(266, 8)
        Me.RadioButton29_0.Name = "RadioButton29_0"
        Me.RadioButton29_0.Size = New System.Drawing.Size(154, 17)
        Me.RadioButton29_0.TabIndex = 2
        Me.RadioButton29_0.Text = "Prueba hidráulica"
        Me.RadioButton29_0.UseVisualStyleBackColor = True
        Me.RadioButton29_0.AutoSize = True
        '
        'RadioButton30_1
        '
        Me.RadioButton30_1.Location = New System.Drawing.Point(436, 8)
        Me.RadioButton30_1.Name = "RadioButton30_1"
        Me.RadioButton30_1.Size = New System.Drawing.Size(139, 17)
        Me.RadioButton30_1.TabIndex = 3
        Me.RadioButton30_1.Text = "Dosier mecánico"
        Me.RadioButton30_1.UseVisualStyleBackColor = True
        Me.RadioButton30_1.AutoSize = True
        '
        'GroupBox23
        '
        Me.GroupBox23.Controls.Add(Me.Label68)
        Me.GroupBox23.Controls.Add(Me.Label137)
        Me.GroupBox23.Controls.Add(Me.Label148)
        Me.GroupBox23.Controls.Add(Me.GroupBox22_01)
        Me.GroupBox23.Controls.Add(Me.GroupBox24_02)
        Me.GroupBox23.Controls.Add(Me.GroupBox25_03)
        Me.GroupBox23.Controls.Add(Me.GroupBox26_04)
        Me.GroupBox23.Controls.Add(Me.GroupBox27_05)
        Me.GroupBox23.Controls.Add(Me.GroupBox28_06)
        Me.GroupBox23.Controls.Add(Me.GroupBox29_07)
        Me.GroupBox23.Controls.Add(Me.GroupBox30_08)
        Me.GroupBox23.Controls.Add(Me.GroupBox31_09)
        Me.GroupBox23.Controls.Add(Me.GroupBox32_11)
        Me.GroupBox23.Controls.Add(Me.GroupBox33_12)
        Me.GroupBox23.Controls.Add(Me.GroupBox34_13)
        Me.GroupBox23.Controls.Add(Me.GroupBox35_14)
        Me.GroupBox23.Controls.Add(Me.GroupBox36_15)
        Me.GroupBox23.Location = New System.Drawing.Point(8, 147)
        Me.GroupBox23.Name = "GroupBox23"
        Me.GroupBox23.Size = New System.Drawing.Size(1490, 232)
        Me.GroupBox23.TabIndex = 10
        Me.GroupBox23.Text = "Porcentaje por tipo de unión (AC / Aleado / Inox)"
        '
        'GroupBox36_15
        '
        Me.GroupBox36_15.Controls.Add(Me.AC_14)
        Me.GroupBox36_15.Controls.Add(Me.Aleado_14)
        Me.GroupBox36_15.Controls.Add(Me.Inox_14)
        Me.GroupBox36_15.Location = New System.Drawing.Point(232, 126)
        Me.GroupBox36_15.Name = "GroupBox36_15"
        Me.GroupBox36_15.Size = New System.Drawing.Size(96, 98)
        Me.GroupBox36_15.TabIndex = 16
        Me.GroupBox36_15.Text = "Unión tipo 15"
        '
        'Aleado_14
        '
        Me.Aleado_14.Location = New System.Drawing.Point(8, 44)
        Me.Aleado_14.Name = "Aleado_14"
        Me.Aleado_14.Size = New System.Drawing.Size(80, 20)
        Me.Aleado_14.TabIndex = 1
        '
        'Inox_14
        '
        Me.Inox_14.Location = New System.Drawing.Point(8, 68)
        Me.Inox_14.Name = "Inox_14"
        Me.Inox_14.Size = New System.Drawing.Size(80, 20)
        Me.Inox_14.TabIndex = 2
        '
        'AC_14
        '
        Me.AC_14.Location = New System.Drawing.Point(8, 20)
        Me.AC_14.Name = "AC_14"
        Me.AC_14.Size = New System.Drawing.Size(80, 20)
        Me.AC_14.TabIndex = 0
        '
        'GroupBox35_14
        '
        Me.GroupBox35_14.Controls.Add(Me.AC_13)
        Me.GroupBox35_14.Controls.Add(Me.Aleado_13)
        Me.GroupBox35_14.Controls.Add(Me.Inox_13)
        Me.GroupBox35_14.Location = New System.Drawing.Point(120, 126)
        Me.GroupBox35_14.Name = "GroupBox35_14"
        Me.GroupBox35_14.Size = New System.Drawing.Size(96, 98)
        Me.GroupBox35_14.TabIndex = 15
        Me.GroupBox35_14.Text = "Unión tipo 14"
        '
        'Aleado_13
        '
        Me.Aleado_13.Location = New System.Drawing.Point(8, 44)
        Me.Aleado_13.Name = "Aleado_13"
        Me.Aleado_13.Size = New System.Drawing.Size(80, 20)
        Me.Aleado_13.TabIndex = 1
        '
        'Inox_13
        '
        Me.Inox_13.Location = New System.Drawing.Point(8, 68)
        Me.Inox_13.Name = "Inox_13"
        Me.Inox_13.Size = New System.Drawing.Size(80, 20)
        Me.Inox_13.TabIndex = 2
        '
        'AC_13
        '
        Me.AC_13.Location = New System.Drawing.Point(8, 20)
        Me.AC_13.Name = "AC_13"
        Me.AC_13.Size = New System.Drawing.Size(80, 20)
        Me.AC_13.TabIndex = 0
        '
        'GroupBox34_13
        '
        Me.GroupBox34_13.Controls.Add(Me.AC_12)
        Me.GroupBox34_13.Controls.Add(Me.Aleado_12)
        Me.GroupBox34_13.Controls.Add(Me.Inox_12)
        Me.GroupBox34_13.Location = New System.Drawing.Point(8, 126)
        Me.GroupBox34_13.Name = "GroupBox34_13"
        Me.GroupBox34_13.Size = New System.Drawing.Size(96, 98)
        Me.GroupBox34_13.TabIndex = 14
        Me.GroupBox34_13.Text = "Unión tipo 13"
        '
        'Aleado_12
        '
        Me.Aleado_12.Location = New System.Drawing.Point(8, 44)
        Me.Aleado_12.Name = "Aleado_12"
        Me.Aleado_12.Size = New System.Drawing.Size(80, 20)
        Me.Aleado_12.TabIndex = 1
        '
        'Inox_12
        '
        Me.Inox_12.Location = New System.Drawing.Point(8, 68)
        Me.Inox_12.Name = "Inox_12"
        Me.Inox_12.Size = New System.Drawing.Size(80, 20)
        Me.Inox_12.TabIndex = 2
        '
        'AC_12
        '
        Me.AC_12.Location = New System.Drawing.Point(8, 20)
        Me.AC_12.Name = "AC_12"
        Me.AC_12.Size = New System.Drawing.Size(80, 20)
        Me.AC_12.TabIndex = 0
        '
        'GroupBox33_12
        '
        Me.GroupBox33_12.Controls.Add(Me.AC_11)
        Me.GroupBox33_12.Controls.Add(Me.Aleado_11)
        Me.GroupBox33_12.Controls.Add(Me.Inox_11)
        Me.GroupBox33_12.Location = New System.Drawing.Point(1335, 20)
        Me.GroupBox33_12.Name = "GroupBox33_12"
        Me.GroupBox33_12.Size = New System.Drawing.Size(96, 98)
        Me.GroupBox33_12.TabIndex = 13
        Me.GroupBox33_12.Text = "Unión tipo 12"
        '
        'Aleado_11
        '
        Me.Aleado_11.Location = New System.Drawing.Point(8, 44)
        Me.Aleado_11.Name = "Aleado_11"
        Me.Aleado_11.Size = New System.Drawing.Size(80, 20)
        Me.Aleado_11.TabIndex = 1
        '
        'Inox_11
        '
        Me.Inox_11.Location = New System.Drawing.Point(8, 68)
        Me.Inox_11.Name = "Inox_11"
        Me.Inox_11.Size = New System.Drawing.Size(80, 20)
        Me.Inox_11.TabIndex = 2
        '
        'AC_11
        '
        Me.AC_11.Location = New System.Drawing.Point(8, 20)
        Me.AC_11.Name = "AC_11"
        Me.AC_11.Size = New System.Drawing.Size(80, 20)
        Me.AC_11.TabIndex = 0
        '
        'GroupBox32_11
        '
        Me.GroupBox32_11.Controls.Add(Me.AC_10)
        Me.GroupBox32_11.Controls.Add(Me.Aleado_10)
        Me.GroupBox32_11.Controls.Add(Me.Inox_10)
        Me.GroupBox32_11.Location = New System.Drawing.Point(1223, 20)
        Me.GroupBox32_11.Name = "GroupBox32_11"
        Me.GroupBox32_11.Size = New System.Drawing.Size(96, 98)
        Me.GroupBox32_11.TabIndex = 12
        Me.GroupBox32_11.Text = "Unión tipo 11"
        '
        'Aleado_10
        '
        Me.Aleado_10.Location = New System.Drawing.Point(8, 44)
        Me.Aleado_10.Name = "Aleado_10"
        Me.Aleado_10.Size = New System.Drawing.Size(80, 20)
        Me.Aleado_10.TabIndex = 1
        '
        'Inox_10
        '
        Me.Inox_10.Location = New System.Drawing.Point(8, 68)
        Me.Inox_10.Name = "Inox_10"
        Me.Inox_10.Size = New System.Drawing.Size(80, 20)
        Me.Inox_10.TabIndex = 2
        '
        'AC_10
        '
        Me.AC_10.Location = New System.Drawing.Point(8, 20)
        Me.AC_10.Name = "AC_10"
        Me.AC_10.Size = New System.Drawing.Size(80, 20)
        Me.AC_10.TabIndex = 0
        '
        'GroupBox31_09
        '
        Me.GroupBox31_09.Controls.Add(Me.AC_9)
        Me.GroupBox31_09.Controls.Add(Me.Aleado_9)
        Me.GroupBox31_09.Controls.Add(Me.Inox_9)
        Me.GroupBox31_09.Location = New System.Drawing.Point(1111, 20)
        Me.GroupBox31_09.Name = "GroupBox31_09"
        Me.GroupBox31_09.Size = New System.Drawing.Size(96, 98)
        Me.GroupBox31_09.TabIndex = 11
        Me.GroupBox31_09.Text = "Unión tipo 9"
        '
        'Aleado_9
        '
        Me.Aleado_9.Location = New System.Drawing.Point(8, 44)
        Me.Aleado_9.Name = "Aleado_9"
        Me.Aleado_9.Size = New System.Drawing.Size(80, 20)
        Me.Aleado_9.TabIndex = 1
        '
        'Inox_9
        '
        Me.Inox_9.Location = New System.Drawing.Point(8, 68)
        Me.Inox_9.Name = "Inox_9"
        Me.Inox_9.Size = New System.Drawing.Size(80, 20)
        Me.Inox_9.TabIndex = 2
        '
        'AC_9
        '
        Me.AC_9.Location = New System.Drawing.Point(8, 20)
        Me.AC_9.Name = "AC_9"
        Me.AC_9.Size = New System.Drawing.Size(80, 20)
        Me.AC_9.TabIndex = 0
        '
        'GroupBox30_08
        '
        Me.GroupBox30_08.Controls.Add(Me.AC_8)
        Me.GroupBox30_08.Controls.Add(Me.Aleado_8)
        Me.GroupBox30_08.Controls.Add(Me.Inox_8)
        Me.GroupBox30_08.Location = New System.Drawing.Point(999, 20)
        Me.GroupBox30_08.Name = "GroupBox30_08"
        Me.GroupBox30_08.Size = New System.Drawing.Size(96, 98)
        Me.GroupBox30_08.TabIndex = 10
        Me.GroupBox30_08.Text = "Unión tipo 8"
        '
        'Aleado_8
        '
        Me.Aleado_8.Location = New System.Drawing.Point(8, 44)
        Me.Aleado_8.Name = "Aleado_8"
        Me.Aleado_8.Size = New System.Drawing.Size(80, 20)
        Me.Aleado_8.TabIndex = 1
        '
        'Inox_8
        '
        Me.Inox_8.Location = New System.Drawing.Point(8, 68)
        Me.Inox_8.Name = "Inox_8"
        Me.Inox_8.Size = New System.Drawing.Size(80, 20)
        Me.Inox_8.TabIndex = 2
        '
        'AC_8
        '
        Me.AC_8.Location = New System.Drawing.Point(8, 20)
        Me.AC_8.Name = "AC_8"
        Me.AC_8.Size = New System.Drawing.Size(80, 20)
        Me.AC_8.TabIndex = 0
        '
        'GroupBox29_07
        '
        Me.GroupBox29_07.Controls.Add(Me.AC_7)
        Me.GroupBox29_07.Controls.Add(Me.Aleado_7)
        Me.GroupBox29_07.Controls.Add(Me.Inox_7)
        Me.GroupBox29_07.Location = New System.Drawing.Point(887, 20)
        Me.GroupBox29_07.Name = "GroupBox29_07"
        Me.GroupBox29_07.Size = New System.Drawing.Size(96, 98)
        Me.GroupBox29_07.TabIndex = 9
        Me.GroupBox29_07.Text = "Unión tipo 7"
        '
        'Aleado_7
        '
        Me.Aleado_7.Location = New System.Drawing.Point(8, 44)
        Me.Aleado_7.Name = "Aleado_7"
        Me.Aleado_7.Size = New System.Drawing.Size(80, 20)
        Me.Aleado_7.TabIndex = 1
        '
        'Inox_7
        '
        Me.Inox_7.Location = New System.Drawing.Point(8, 68)
        Me.Inox_7.Name = "Inox_7"
        Me.Inox_7.Size = New System.Drawing.Size(80, 20)
        Me.Inox_7.TabIndex = 2
        '
        'AC_7
        '
        Me.AC_7.Location = New System.Drawing.Point(8, 20)
        Me.AC_7.Name = "AC_7"
        Me.AC_7.Size = New System.Drawing.Size(80, 20)
        Me.AC_7.TabIndex = 0
        '
        'GroupBox28_06
        '
        Me.GroupBox28_06.Controls.Add(Me.AC_6)
        Me.GroupBox28_06.Controls.Add(Me.Aleado_6)
        Me.GroupBox28_06.Controls.Add(Me.Inox_6)
        Me.GroupBox28_06.Location = New System.Drawing.Point(775, 20)
        Me.GroupBox28_06.Name = "GroupBox28_06"
        Me.GroupBox28_06.Size = New System.Drawing.Size(96, 98)
        Me.GroupBox28_06.TabIndex = 8
        Me.GroupBox28_06.Text = "Unión tipo 6"
        '
        'Aleado_6
        '
        Me.Aleado_6.Location = New System.Drawing.Point(8, 44)
        Me.Aleado_6.Name = "Aleado_6"
        Me.Aleado_6.Size = New System.Drawing.Size(80, 20)
        Me.Aleado_6.TabIndex = 1
        '
        'Inox_6
        '
        Me.Inox_6.Location = New System.Drawing.Point(8, 68)
        Me.Inox_6.Name = "Inox_6"
        Me.Inox_6.Size = New System.Drawing.Size(80, 20)
        Me.Inox_6.TabIndex = 2
        '
        'AC_6
        '
        Me.AC_6.Location = New System.Drawing.Point(8, 20)
        Me.AC_6.Name = "AC_6"
        Me.AC_6.Size = New System.Drawing.Size(80, 20)
        Me.AC_6.TabIndex = 0
        '
        'GroupBox27_05
        '
        Me.GroupBox27_05.Controls.Add(Me.AC_5)
        Me.GroupBox27_05.Controls.Add(Me.Aleado_5)
        Me.GroupBox27_05.Controls.Add(Me.Inox_5)
        Me.GroupBox27_05.Location = New System.Drawing.Point(663, 20)
        Me.GroupBox27_05.Name = "GroupBox27_05"
        Me.GroupBox27_05.Size = New System.Drawing.Size(96, 98)
        Me.GroupBox27_05.TabIndex = 7
        Me.GroupBox27_05.Text = "Unión tipo 5"
        '
        'Aleado_5
        '
        Me.Aleado_5.Location = New System.Drawing.Point(8, 44)
        Me.Aleado_5.Name = "Aleado_5"
        Me.Aleado_5.Size = New System.Drawing.Size(80, 20)
        Me.Aleado_5.TabIndex = 1
        '
        'Inox_5
        '
        Me.Inox_5.Location = New System.Drawing.Point(8, 68)
        Me.Inox_5.Name = "Inox_5"
        Me.Inox_5.Size = New System.Drawing.Size(80, 20)
        Me.Inox_5.TabIndex = 2
        '
        'AC_5
        '
        Me.AC_5.Location = New System.Drawing.Point(8, 20)
        Me.AC_5.Name = "AC_5"
        Me.AC_5.Size = New System.Drawing.Size(80, 20)
        Me.AC_5.TabIndex = 0
        '
        'GroupBox26_04
        '
        Me.GroupBox26_04.Controls.Add(Me.AC_4)
        Me.GroupBox26_04.Controls.Add(Me.Aleado_4)
        Me.GroupBox26_04.Controls.Add(Me.Inox_4)
        Me.GroupBox26_04.Location = New System.Drawing.Point(551, 20)
        Me.GroupBox26_04.Name = "GroupBox26_04"
        Me.GroupBox26_04.Size = New System.Drawing.Size(96, 98)
        Me.GroupBox26_04.TabIndex = 6
        Me.GroupBox26_04.Text = "Unión tipo 4"
        '
        'Aleado_4
        '
        Me.Aleado_4.Location = New System.Drawing.Point(8, 44)
        Me.Aleado_4.Name = "Aleado_4"
        Me.Aleado_4.Size = New System.Drawing.Size(80, 20)
        Me.Aleado_4.TabIndex = 1
        '
        'Inox_4
        '
        Me.Inox_4.Location = New System.Drawing.Point(8, 68)
        Me.Inox_4.Name = "Inox_4"
        Me.Inox_4.Size = New System.Drawing.Size(80, 20)
        Me.Inox_4.TabIndex = 2
        '
        'AC_4
        '
        Me.AC_4.Location = New System.Drawing.Point(8, 20)
        Me.AC_4.Name = "AC_4"
        Me.AC_4.Size = New System.Drawing.Size(80, 20)
        Me.AC_4.TabIndex = 0
        '
        'GroupBox25_03
        '
        Me.GroupBox25_03.Controls.Add(Me.AC_3)
        Me.GroupBox25_03.Controls.Add(Me.Aleado_3)
        Me.GroupBox25_03.Controls.Add(Me.Inox_3)
        Me.GroupBox25_03.Location = New System.Drawing.Point(439, 20)
        Me.GroupBox25_03.Name = "GroupBox25_03"
        Me.GroupBox25_03.Size = New System.Drawing.Size(96, 98)
        Me.GroupBox25_03.TabIndex = 5
        Me.GroupBox25_03.Text = "Unión tipo 3"
        '
        'Aleado_3
        '
        Me.Aleado_3.Location = New System.Drawing.Point(8, 44)
        Me.Aleado_3.Name = "Aleado_3"
        Me.Aleado_3.Size = New System.Drawing.Size(80, 20)
        Me.Aleado_3.TabIndex = 1
        '
        'Inox_3
        '
        Me.Inox_3.Location = New System.Drawing.Point(8, 68)
        Me.Inox_3.Name = "Inox_3"
        Me.Inox_3.Size = New System.Drawing.Size(80, 20)
        Me.Inox_3.TabIndex = 2
        '
        'AC_3
        '
        Me.AC_3.Location = New System.Drawing.Point(8, 20)
        Me.AC_3.Name = "AC_3"
        Me.AC_3.Size = New System.Drawing.Size(80, 20)
        Me.AC_3.TabIndex = 0
        '
        'GroupBox24_02
        '
        Me.GroupBox24_02.Controls.Add(Me.AC_2)
        Me.GroupBox24_02.Controls.Add(Me.Aleado_2)
        Me.GroupBox24_02.Controls.Add(Me.Inox_2)
        Me.GroupBox24_02.Location = New System.Drawing.Point(327, 20)
        Me.GroupBox24_02.Name = "GroupBox24_02"
        Me.GroupBox24_02.Size = New System.Drawing.Size(96, 98)
        Me.GroupBox24_02.TabIndex = 4
        Me.GroupBox24_02.Text = "Unión tipo 2"
        '
        'Aleado_2
        '
        Me.Aleado_2.Location = New System.Drawing.Point(8, 44)
        Me.Aleado_2.Name = "Aleado_2"
        Me.Aleado_2.Size = New System.Drawing.Size(80, 20)
        Me.Aleado_2.TabIndex = 1
        '
        'Inox_2
        '
        Me.Inox_2.Location = New System.Drawing.Point(8, 68)
        Me.Inox_2.Name = "Inox_2"
        Me.Inox_2.Size = New System.Drawing.Size(80, 20)
        Me.Inox_2.TabIndex = 2
        '
        'AC_2
        '
        Me.AC_2.Location = New System.Drawing.Point(8, 20)
        Me.AC_2.Name = "AC_2"
        Me.AC_2.Size = New System.Drawing.Size(80, 20)
        Me.AC_2.TabIndex = 0
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(8, 20)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(139, 13)
        Me.Label68.TabIndex = 0
        Me.Label68.Text = "AC / Aleado / Inox"
        '
        'GroupBox22_01
        '
        Me.GroupBox22_01.Controls.Add(Me.AC_1)
        Me.GroupBox22_01.Controls.Add(Me.Aleado_1)
        Me.GroupBox22_01.Controls.Add(Me.Inox_1)
        Me.GroupBox22_01.Location = New System.Drawing.Point(215, 20)
        Me.GroupBox22_01.Name = "GroupBox22_01"
        Me.GroupBox22_01.Size = New System.Drawing.Size(96, 98)
        Me.GroupBox22_01.TabIndex = 3
        Me.GroupBox22_01.Text = "Unión tipo 1"
        '
        'Aleado_1
        '
        Me.Aleado_1.Location = New System.Drawing.Point(8, 44)
        Me.Aleado_1.Name = "Aleado_1"
        Me.Aleado_1.Size = New System.Drawing.Size(80, 20)
        Me.Aleado_1.TabIndex = 1
        '
        'Inox_1
        '
        Me.Inox_1.Location = New System.Drawing.Point(8, 68)
        Me.Inox_1.Name = "Inox_1"
        Me.Inox_1.Size = New System.Drawing.Size(80, 20)
        Me.Inox_1.TabIndex = 2
        '
        'AC_1
        '
        Me.AC_1.Location = New System.Drawing.Point(8, 20)
        Me.AC_1.Name = "AC_1"
        Me.AC_1.Size = New System.Drawing.Size(80, 20)
        Me.AC_1.TabIndex = 0
        '
        'Label137
        '
        Me.Label137.AutoSize = True
        Me.Label137.Location = New System.Drawing.Point(163, 20)
        Me.Label137.Name = "Label137"
        Me.Label137.Size = New System.Drawing.Size(10, 13)
        Me.Label137.TabIndex = 1
        Me.Label137.Text = ""
        '
        'Label148
        '
        Me.Label148.AutoSize = True
        Me.Label148.Location = New System.Drawing.Point(189, 20)
        Me.Label148.Name = "Label148"
        Me.Label148.Size = New System.Drawing.Size(10, 13)
        Me.Label148.TabIndex = 2
        Me.Label148.Text = ""
        '
        'GroupBox37
        '
        Me.GroupBox37.Controls.Add(Me.Label69)
        Me.GroupBox37.Controls.Add(Me.Label120)
        Me.GroupBox37.Controls.Add(Me.Label121)
        Me.GroupBox37.Controls.Add(Me.GroupBox51_01)
        Me.GroupBox37.Controls.Add(Me.GroupBox50_02)
        Me.GroupBox37.Controls.Add(Me.GroupBox49_03)
        Me.GroupBox37.Controls.Add(Me.GroupBox48_04)
        Me.GroupBox37.Controls.Add(Me.GroupBox47_05)
        Me.GroupBox37.Controls.Add(Me.GroupBox46_06)
        Me.GroupBox37.Controls.Add(Me.GroupBox45_07)
        Me.GroupBox37.Controls.Add(Me.GroupBox44_08)
        Me.GroupBox37.Controls.Add(Me.GroupBox43_09)
        Me.GroupBox37.Controls.Add(Me.GroupBox42_11)
        Me.GroupBox37.Controls.Add(Me.GroupBox41_12)
        Me.GroupBox37.Controls.Add(Me.GroupBox40_13)
        Me.GroupBox37.Controls.Add(Me.GroupBox39_14)
        Me.GroupBox37.Controls.Add(Me.GroupBox38_15)
        Me.GroupBox37.Location = New System.Drawing.Point(8, 387)
        Me.GroupBox37.Name = "GroupBox37"
        Me.GroupBox37.Size = New System.Drawing.Size(1490, 232)
        Me.GroupBox37.TabIndex = 11
        Me.GroupBox37.Text = "Requeridas / total"
        '
        'GroupBox38_15
        '
        Me.GroupBox38_15.Controls.Add(Me.tb_AC_14)
        Me.GroupBox38_15.Controls.Add(Me.tb_Aleado_14)
        Me.GroupBox38_15.Controls.Add(Me.tb_Inox_14)
        Me.GroupBox38_15.Location = New System.Drawing.Point(232, 126)
        Me.GroupBox38_15.Name = "GroupBox38_15"
        Me.GroupBox38_15.Size = New System.Drawing.Size(96, 98)
        Me.GroupBox38_15.TabIndex = 16
        Me.GroupBox38_15.Text = "Unión tipo 15"
        '
        'tb_Aleado_14
        '
        Me.tb_Aleado_14.Location = New System.Drawing.Point(8, 44)
        Me.tb_Aleado_14.Name = "tb_Aleado_14"
        Me.tb_Aleado_14.Size = New System.Drawing.Size(80, 20)
        Me.tb_Aleado_14.TabIndex = 1
        '
        'tb_Inox_14
        '
        Me.tb_Inox_14.Location = New System.Drawing.Point(8, 68)
        Me.tb_Inox_14.Name = "tb_Inox_14"
        Me.tb_Inox_14.Size = New System.Drawing.Size(80, 20)
        Me.tb_Inox_14.TabIndex = 2
        '
        'tb_AC_14
        '
        Me.tb_AC_14.Location = New System.Drawing.Point(8, 20)
        Me.tb_AC_14.Name = "tb_AC_14"
        Me.tb_AC_14.Size = New System.Drawing.Size(80, 20)
        Me.tb_AC_14.TabIndex = 0
        '
        'GroupBox39_14
        '
        Me.GroupBox39_14.Controls.Add(Me.tb_AC_13)
        Me.GroupBox39_14.Controls.Add(Me.tb_Aleado_13)
        Me.GroupBox39_14.Controls.Add(Me.tb_Inox_13)
        Me.GroupBox39_14.Location = New System.Drawing.Point(120, 126)
        Me.GroupBox39_14.Name = "GroupBox39_14"
        Me.GroupBox39_14.Size = New System.Drawing.Size(96, 98)
        Me.GroupBox39_14.TabIndex = 15
        Me.GroupBox39_14.Text = "Unión tipo 14"
        '
        'tb_Aleado_13
        '
        Me.tb_Aleado_13.Location = New System.Drawing.Point(8, 44)
        Me.tb_Aleado_13.Name = "tb_Aleado_13"
        Me.tb_Aleado_13.Size = New System.Drawing.Size(80, 20)
        Me.tb_Aleado_13.TabIndex = 1
        '
        'tb_Inox_13
        '
        Me.tb_Inox_13.Location = New System.Drawing.Point(8, 68)
        Me.tb_Inox_13.Name = "tb_Inox_13"
        Me.tb_Inox_13.Size = New System.Drawing.Size(80, 20)
        Me.tb_Inox_13.TabIndex = 2
        '
        'tb_AC_13
        '
        Me.tb_AC_13.Location = New System.Drawing.Point(8, 20)
        Me.tb_AC_13.Name = "tb_AC_13"
        Me.tb_AC_13.Size = New System.Drawing.Size(80, 20)
        Me.tb_AC_13.TabIndex = 0
        '
        'GroupBox40_13
        '
        Me.GroupBox40_13.Controls.Add(Me.tb_AC_12)
        Me.GroupBox40_13.Controls.Add(Me.tb_Aleado_12)
        Me.GroupBox40_13.Controls.Add(Me.tb_Inox_12)
        Me.GroupBox40_13.Location = New System.Drawing.Point(8, 126)
        Me.GroupBox40_13.Name = "GroupBox40_13"
        Me.GroupBox40_13.Size = New System.Drawing.Size(96, 98)
        Me.GroupBox40_13.TabIndex = 14
        Me.GroupBox40_13.Text = "Unión tipo 13"
        '
        'tb_Aleado_12
        '
        Me.tb_Aleado_12.Location = New System.Drawing.Point(8, 44)
        Me.tb_Aleado_12.Name = "tb_Aleado_12"
        Me.tb_Aleado_12.Size = New System.Drawing.Size(80, 20)
        Me.tb_Aleado_12.TabIndex = 1
        '
        'tb_Inox_12
        '
        Me.tb_Inox_12.Location = New System.Drawing.Point(8, 68)
        Me.tb_Inox_12.Name = "tb_Inox_12"
        Me.tb_Inox_12.Size = New System.Drawing.Size(80, 20)
        Me.tb_Inox_12.TabIndex = 2
        '
        'tb_AC_12
        '
        Me.tb_AC_12.Location = New System.Drawing.Point(8, 20)
        Me.tb_AC_12.Name = "tb_AC_12"
        Me.tb_AC_12.Size = New System.Drawing.Size(80, 20)
        Me.tb_AC_12.TabIndex = 0
        '
        'GroupBox41_12
        '
        Me.GroupBox41_12.Controls.Add(Me.tb_AC_11)
        Me.GroupBox41_12.Controls.Add(Me.tb_Aleado_11)
        Me.GroupBox41_12.Controls.Add(Me.tb_Inox_11)
        Me.GroupBox41_12.Location = New System.Drawing.Point(1335, 20)
        Me.GroupBox41_12.Name = "GroupBox41_12"
        Me.GroupBox41_12.Size = New System.Drawing.Size(96, 98)
        Me.GroupBox41_12.TabIndex = 13
        Me.GroupBox41_12.Text = "Unión tipo 12"
        '
        'tb_Aleado_11
        '
        Me.tb_Aleado_11.Location = New System.Drawing.Point(8, 44)
        Me.tb_Aleado_11.Name = "tb_Aleado_11"
        Me.tb_Aleado_11.Size = New System.Drawing.Size(80, 20)
        Me.tb_Aleado_11.TabIndex = 1
        '
        'tb_Inox_11
        '
        Me.tb_Inox_11.Location = New System.Drawing.Point(8, 68)
        Me.tb_Inox_11.Name = "tb_Inox_11"
        Me.tb_Inox_11.Size = New System.Drawing.Size(80, 20)
        Me.tb_Inox_11.TabIndex = 2
        '
        'tb_AC_11
        '
        Me.tb_AC_11.Location = New System.Drawing.Point(8, 20)
        Me.tb_AC_11.Name = "tb_AC_11"
        Me.tb_AC_11.Size = New System.Drawing.Size(80, 20)
        Me.tb_AC_11.TabIndex = 0
        '
        'GroupBox42_11
        '
        Me.GroupBox42_11.Controls.Add(Me.tb_AC_10)
        Me.GroupBox42_11.Controls.Add(Me.tb_Aleado_10)
        Me.GroupBox42_11.Controls.Add(Me.tb_Inox_10)
        Me.GroupBox42_11.Location = New System.Drawing.Point(1223, 20)
        Me.GroupBox42_11.Name = "GroupBox42_11"
        Me.GroupBox42_11.Size = New System.Drawing.Size(96, 98)
        Me.GroupBox42_11.TabIndex = 12
        Me.GroupBox42_11.Text = "Unión tipo 11"
        '
        'tb_Aleado_10
        '
        Me.tb_Aleado_10.Location = New System.Drawing.Point(8, 44)
        Me.tb_Aleado_10.Name = "tb_Aleado_10"
        Me.tb_Aleado_10.Size = New System.Drawing.Size(80, 20)
        Me.tb_Aleado_10.TabIndex = 1
        '
        'tb_Inox_10
        '
        Me.tb_Inox_10.Location = New System.Drawing.Point(8, 68)
        Me.tb_Inox_10.Name = "tb_Inox_10"
        Me.tb_Inox_10.Size = New System.Drawing.Size(80, 20)
        Me.tb_Inox_10.TabIndex = 2
        '
        'tb_AC_10
        '
        Me.tb_AC_10.Location = New System.Drawing.Point(8, 20)
        Me.tb_AC_10.Name = "tb_AC_10"
        Me.tb_AC_10.Size = New System.Drawing.Size(80, 20)
        Me.tb_AC_10.TabIndex = 0
        '
        'GroupBox43_09
        '
        Me.GroupBox43_09.Controls.Add(Me.tb_AC_9)
        Me.GroupBox43_09.Controls.Add(Me.tb_Aleado_9)
        Me.GroupBox43_09.Controls.Add(Me.tb_Inox_9)
        Me.GroupBox43_09.Location = New System.Drawing.Point(1111, 20)
        Me.GroupBox43_09.Name = "GroupBox43_09"
        Me.GroupBox43_09.Size = New System.Drawing.Size(96, 98)
        Me.GroupBox43_09.TabIndex = 11
        Me.GroupBox43_09.Text = "Unión tipo 9"
        '
        'tb_Aleado_9
        '
        Me.tb_Aleado_9.Location = New System.Drawing.Point(8, 44)
        Me.tb_Aleado_9.Name = "tb_Aleado_9"
        Me.tb_Aleado_9.Size = New System.Drawing.Size(80, 20)
        Me.tb_Aleado_9.TabIndex = 1
        '
        'tb_Inox_9
        '
        Me.tb_Inox_9.Location = New System.Drawing.Point(8, 68)
        Me.tb_Inox_9.Name = "tb_Inox_9"
        Me.tb_Inox_9.Size = New System.Drawing.Size(80, 20)
        Me.tb_Inox_9.TabIndex = 2
        '
        'tb_AC_9
        '
        Me.tb_AC_9.Location = New System.Drawing.Point(8, 20)
        Me.tb_AC_9.Name = "tb_AC_9"
        Me.tb_AC_9.Size = New System.Drawing.Size(80, 20)
        Me.tb_AC_9.TabIndex = 0
        '
        'GroupBox44_08
        '
        Me.GroupBox44_08.Controls.Add(Me.tb_AC_8)
        Me.GroupBox44_08.Controls.Add(Me.tb_Aleado_8)
        Me.GroupBox44_08.Controls.Add(Me.tb_Inox_8)
        Me.GroupBox44_08.Location = New System.Drawing.Point(999, 20)
        Me.GroupBox44_08.Name = "GroupBox44_08"
        Me.GroupBox44_08.Size = New System.Drawing.Size(96, 98)
        Me.GroupBox44_08.TabIndex = 10
        Me.GroupBox44_08.Text = "Unión tipo 8"
        '
        'tb_Aleado_8
        '
        Me.tb_Aleado_8.Location = New System.Drawing.Point(8, 44)
        Me.tb_Aleado_8.Name = "tb_Aleado_8"
        Me.tb_Aleado_8.Size = New System.Drawing.Size(80, 20)
        Me.tb_Aleado_8.TabIndex = 1
        '
        'tb_Inox_8
        '
        Me.tb_Inox_8.Location = New System.Drawing.Point(8, 68)
        Me.tb_Inox_8.Name = "tb_Inox_8"
        Me.tb_Inox_8.Size = New System.Drawing.Size(80, 20)
        Me.tb_Inox_8.TabIndex = 2
        '
        'tb_AC_8
        '
        Me.tb_AC_8.Location = New System.Drawing.Point(8, 20)
        Me.tb_AC_8.Name = "tb_AC_8"
        Me.tb_AC_8.Size = New System.Drawing.Size(80, 20)
        Me.tb_AC_8.TabIndex = 0
        '
        'GroupBox45_07
        '
        Me.GroupBox45_07.Controls.Add(Me.tb_AC_7)
        Me.GroupBox45_07.Controls.Add(Me.tb_Aleado_7)
        Me.GroupBox45_07.Controls.Add(Me.tb_Inox_7)
        Me.GroupBox45_07.Location = New System.Drawing.Point(887, 20)
        Me.GroupBox45_07.Name = "GroupBox45_07"
        Me.GroupBox45_07.Size = New System.Drawing.Size(96, 98)
        Me.GroupBox45_07.TabIndex = 9
        Me.GroupBox45_07.Text = "Unión tipo 7"
        '
        'tb_Aleado_7
        '
        Me.tb_Aleado_7.Location = New System.Drawing.Point(8, 44)
        Me.tb_Aleado_7.Name = "tb_Aleado_7"
        Me.tb_Aleado_7.Size = New System.Drawing.Size(80, 20)
        Me.tb_Aleado_7.TabIndex = 1
        '
        'tb_Inox_7
        '
        Me.tb_Inox_7.Location = New System.Drawing.Point(8, 68)
        Me.tb_Inox_7.Name = "tb_Inox_7"
        Me.tb_Inox_7.Size = New System.Drawing.Size(80, 20)
        Me.tb_Inox_7.TabIndex = 2
        '
        'tb_AC_7
        '
        Me.tb_AC_7.Location = New System.Drawing.Point(8, 20)
        Me.tb_AC_7.Name = "tb_AC_7"
        Me.tb_AC_7.Size = New System.Drawing.Size(80, 20)
        Me.tb_AC_7.TabIndex = 0
        '
        'GroupBox46_06
        '
        Me.GroupBox46_06.Controls.Add(Me.tb_AC_6)
        Me.GroupBox46_06.Controls.Add(Me.tb_Aleado_6)
        Me.GroupBox46_06.Controls.Add(Me.tb_Inox_6)
        Me.GroupBox46_06.Location = New System.Drawing.Point(775, 20)
        Me.GroupBox46_06.Name = "GroupBox46_06"
        Me.GroupBox46_06.Size = New System.Drawing.Size(96, 98)
        Me.GroupBox46_06.TabIndex = 8
        Me.GroupBox46_06.Text = "Unión tipo 6"
        '
        'tb_Aleado_6
        '
        Me.tb_Aleado_6.Location = New System.Drawing.Point(8, 44)
        Me.tb_Aleado_6.Name = "tb_Aleado_6"
        Me.tb_Aleado_6.Size = New System.Drawing.Size(80, 20)
        Me.tb_Aleado_6.TabIndex = 1
        '
        'tb_Inox_6
        '
        Me.tb_Inox_6.Location = New System.Drawing.Point(8, 68)
        Me.tb_Inox_6.Name = "tb_Inox_6"
        Me.tb_Inox_6.Size = New System.Drawing.Size(80, 20)
        Me.tb_Inox_6.TabIndex = 2
        '
        'tb_AC_6
        '
        Me.tb_AC_6.Location = New System.Drawing.Point(8, 20)
        Me.tb_AC_6.Name = "tb_AC_6"
        Me.tb_AC_6.Size = New System.Drawing.Size(80, 20)
        Me.tb_AC_6.TabIndex = 0
        '
        'GroupBox47_05
        '
        Me.GroupBox47_05.Controls.Add(Me.tb_AC_5)
        Me.GroupBox47_05.Controls.Add(Me.tb_Aleado_5)
        Me.GroupBox47_05.Controls.Add(Me.tb_Inox_5)
        Me.GroupBox47_05.Location = New System.Drawing.Point(663, 20)
        Me.GroupBox47_05.Name = "GroupBox47_05"
        Me.GroupBox47_05.Size = New System.Drawing.Size(96, 98)
        Me.GroupBox47_05.TabIndex = 7
        Me.GroupBox47_05.Text = "Unión tipo 5"
        '
        'tb_Aleado_5
        '
        Me.tb_Aleado_5.Location = New System.Drawing.Point(8, 44)
        Me.tb_Aleado_5.Name = "tb_Aleado_5"
        Me.tb_Aleado_5.Size = New System.Drawing.Size(80, 20)
        Me.tb_Aleado_5.TabIndex = 1
        '
        'tb_Inox_5
        '
        Me.tb_Inox_5.Location = New System.Drawing.Point(8, 68)
        Me.tb_Inox_5.Name = "tb_Inox_5"
        Me.tb_Inox_5.Size = New System.Drawing.Size(80, 20)
        Me.tb_Inox_5.TabIndex = 2
        '
        'tb_AC_5
        '
        Me.tb_AC_5.Location = New System.Drawing.Point(8, 20)
        Me.tb_AC_5.Name = "tb_AC_5"
        Me.tb_AC_5.Size = New System.Drawing.Size(80, 20)
        Me.tb_AC_5.TabIndex = 0
        '
        'GroupBox48_04
        '
        Me.GroupBox48_04.Controls.Add(Me.tb_AC_4)
        Me.GroupBox48_04.Controls.Add(Me.tb_Aleado_4)
        Me.GroupBox48_04.Controls.Add(Me.tb_Inox_4)
        Me.GroupBox48_04.Location = New System.Drawing.Point(551, 20)
        Me.GroupBox48_04.Name = "GroupBox48_04"
        Me.GroupBox48_04.Size = New System.Drawing.Size(96, 98)
        Me.GroupBox48_04.TabIndex = 6
        Me.GroupBox48_04.Text = "Unión tipo 4"
        '
        'tb_Aleado_4
        '
        Me.tb_Aleado_4.Location = New System.Drawing.Point(8, 44)
        Me.tb_Aleado_4.Name = "tb_Aleado_4"
        Me.tb_Aleado_4.Size = New System.Drawing.Size(80, 20)
        Me.tb_Aleado_4.TabIndex = 1
        '
        'tb_Inox_4
        '
        Me.tb_Inox_4.Location = New System.Drawing.Point(8, 68)
        Me.tb_Inox_4.Name = "tb_Inox_4"
        Me.tb_Inox_4.Size = New System.Drawing.Size(80, 20)
        Me.tb_Inox_4.TabIndex = 2
        '
        'tb_AC_4
        '
        Me.tb_AC_4.Location = New System.Drawing.Point(8, 20)
        Me.tb_AC_4.Name = "tb_AC_4"
        Me.tb_AC_4.Size = New System.Drawing.Size(80, 20)
        Me.tb_AC_4.TabIndex = 0
        '
        'GroupBox49_03
        '
        Me.GroupBox49_03.Controls.Add(Me.tb_AC_3)
        Me.GroupBox49_03.Controls.Add(Me.tb_Aleado_3)
        Me.GroupBox49_03.Controls.Add(Me.tb_Inox_3)
        Me.GroupBox49_03.Location = New System.Drawing.Point(439, 20)
        Me.GroupBox49_03.Name = "GroupBox49_03"
        Me.GroupBox49_03.Size = New System.Drawing.Size(96, 98)
        Me.GroupBox49_03.TabIndex = 5
        Me.GroupBox49_03.Text = "Unión tipo 3"
        '
        'tb_Aleado_3
        '
        Me.tb_Aleado_3.Location = New System.Drawing.Point(8, 44)
        Me.tb_Aleado_3.Name = "tb_Aleado_3"
        Me.tb_Aleado_3.Size = New System.Drawing.Size(80, 20)
        Me.tb_Aleado_3.TabIndex = 1
        '
        'tb_Inox_3
        '
        Me.tb_Inox_3.Location = New System.Drawing.Point(8, 68)
        Me.tb_Inox_3.Name = "tb_Inox_3"
        Me.tb_Inox_3.Size = New System.Drawing.Size(80, 20)
        Me.tb_Inox_3.TabIndex = 2
        '
        'tb_AC_3
        '
        Me.tb_AC_3.Location = New System.Drawing.Point(8, 20)
        Me.tb_AC_3.Name = "tb_AC_3"
        Me.tb_AC_3.Size = New System.Drawing.Size(80, 20)
        Me.tb_AC_3.TabIndex = 0
        '
        'GroupBox50_02
        '
        Me.GroupBox50_02.Controls.Add(Me.tb_AC_2)
        Me.GroupBox50_02.Controls.Add(Me.tb_Aleado_2)
        Me.GroupBox50_02.Controls.Add(Me.tb_Inox_2)
        Me.GroupBox50_02.Location = New System.Drawing.Point(327, 20)
        Me.GroupBox50_02.Name = "GroupBox50_02"
        Me.GroupBox50_02.Size = New System.Drawing.Size(96, 98)
        Me.GroupBox50_02.TabIndex = 4
        Me.GroupBox50_02.Text = "Unión tipo 2"
        '
        'tb_Aleado_2
        '
        Me.tb_Aleado_2.Location = New System.Drawing.Point(8, 44)
        Me.tb_Aleado_2.Name = "tb_Aleado_2"
        Me.tb_Aleado_2.Size = New System.Drawing.Size(80, 20)
        Me.tb_Aleado_2.TabIndex = 1
        '
        'tb_Inox_2
        '
        Me.tb_Inox_2.Location = New System.Drawing.Point(8, 68)
        Me.tb_Inox_2.Name = "tb_Inox_2"
        Me.tb_Inox_2.Size = New System.Drawing.Size(80, 20)
        Me.tb_Inox_2.TabIndex = 2
        '
        'tb_AC_2
        '
        Me.tb_AC_2.Location = New System.Drawing.Point(8, 20)
        Me.tb_AC_2.Name = "tb_AC_2"
        Me.tb_AC_2.Size = New System.Drawing.Size(80, 20)
        Me.tb_AC_2.TabIndex = 0
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(8, 20)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(139, 13)
        Me.Label69.TabIndex = 0
        Me.Label69.Text = "AC / Aleado / Inox"
        '
        'GroupBox51_01
        '
        Me.GroupBox51_01.Controls.Add(Me.tb_AC_1)
        Me.GroupBox51_01.Controls.Add(Me.tb_Aleado_1)
        Me.GroupBox51_01.Controls.Add(Me.tb_Inox_1)
        Me.GroupBox51_01.Location = New System.Drawing.Point(215, 20)
        Me.GroupBox51_01.Name = "GroupBox51_01"
        Me.GroupBox51_01.Size = New System.Drawing.Size(96, 98)
        Me.GroupBox51_01.TabIndex = 3
        Me.GroupBox51_01.Text = "Unión tipo 1"
        '
        'tb_Aleado_1
        '
        Me.tb_Aleado_1.Location = New System.Drawing.Point(8, 44)
        Me.tb_Aleado_1.Name = "tb_Aleado_1"
        Me.tb_Aleado_1.Size = New System.Drawing.Size(80, 20)
        Me.tb_Aleado_1.TabIndex = 1
        '
        'tb_Inox_1
        '
        Me.tb_Inox_1.Location = New System.Drawing.Point(8, 68)
        Me.tb_Inox_1.Name = "tb_Inox_1"
        Me.tb_Inox_1.Size = New System.Drawing.Size(80, 20)
        Me.tb_Inox_1.TabIndex = 2
        '
        'tb_AC_1
        '
        Me.tb_AC_1.Location = New System.Drawing.Point(8, 20)
        Me.tb_AC_1.Name = "tb_AC_1"
        Me.tb_AC_1.Size = New System.Drawing.Size(80, 20)
        Me.tb_AC_1.TabIndex = 0
        '
        'Label120
        '
        Me.Label120.AutoSize = True
        Me.Label120.Location = New System.Drawing.Point(163, 20)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(10, 13)
        Me.Label120.TabIndex = 1
        Me.Label120.Text = ""
        '
        'Label121
        '
        Me.Label121.AutoSize = True
        Me.Label121.Location = New System.Drawing.Point(189, 20)
        Me.Label121.Name = "Label121"
        Me.Label121.Size = New System.Drawing.Size(10, 13)
        Me.Label121.TabIndex = 2
        Me.Label121.Text = ""
        '
        'Label107
        '
        Me.Label107.AutoSize = True
        Me.Label107.Location = New System.Drawing.Point(8, 52)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(66, 13)
        Me.Label107.TabIndex = 10
        Me.Label107.Text = "Material"
        '
        'ComboBox59
        '
        Me.ComboBox59.FormattingEnabled = True
        Me.ComboBox59.Location = New System.Drawing.Point(80, 49)
        Me.ComboBox59.Name = "ComboBox59"
        Me.ComboBox59.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox59.TabIndex = 11
        '
        'Button22
        '
        Me.Button22.Location = New System.Drawing.Point(184, 114)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(124, 25)
        Me.Button22.TabIndex = 5
        Me.Button22.Text = "Marcar ensayos"
        Me.Button22.UseVisualStyleBackColor = True
        '
        'RadioButton38_4
        '
        Me.RadioButton38_4.Location = New System.Drawing.Point(320, 20)
        Me.RadioButton38_4.Name = "RadioButton38_4"
        Me.RadioButton38_4.Size = New System.Drawing.Size(88, 17)
        Me.RadioButton38_4.TabIndex = 3
        Me.RadioButton38_4.Text = "P.M."
        Me.RadioButton38_4.UseVisualStyleBackColor = True
        Me.RadioButton38_4.AutoSize = True
        '
        'RadioButton37_6
        '
        Me.RadioButton37_6.Location = New System.Drawing.Point(528, 20)
        Me.RadioButton37_6.Name = "RadioButton37_6"
        Me.RadioButton37_6.Size = New System.Drawing.Size(88, 17)
        Me.RadioButton37_6.TabIndex = 5
        Me.RadioButton37_6.Text = "Durezas"
        Me.RadioButton37_6.UseVisualStyleBackColor = True
        Me.RadioButton37_6.AutoSize = True
        '
        'RadioButton36_2
        '
        Me.RadioButton36_2.Location = New System.Drawing.Point(112, 20)
        Me.RadioButton36_2.Name = "RadioButton36_2"
        Me.RadioButton36_2.Size = New System.Drawing.Size(88, 17)
        Me.RadioButton36_2.TabIndex = 1
        Me.RadioButton36_2.Text = "L.P. Final"
        Me.RadioButton36_2.UseVisualStyleBackColor = True
        Me.RadioButton36_2.AutoSize = True
        '
        'RadioButton35_15
        '
        Me.RadioButton35_15.Location = New System.Drawing.Point(840, 20)
        Me.RadioButton35_15.Name = "RadioButton35_15"
        Me.RadioButton35_15.Size = New System.Drawing.Size(95, 17)
        Me.RadioButton35_15.TabIndex = 8
        Me.RadioButton35_15.Text = "RxDTT"
        Me.RadioButton35_15.UseVisualStyleBackColor = True
        Me.RadioButton35_15.AutoSize = True
        '
        'RadioButton34_5
        '
        Me.RadioButton34_5.Location = New System.Drawing.Point(424, 20)
        Me.RadioButton34_5.Name = "RadioButton34_5"
        Me.RadioButton34_5.Size = New System.Drawing.Size(88, 17)
        Me.RadioButton34_5.TabIndex = 4
        Me.RadioButton34_5.Text = "Trat. Term."
        Me.RadioButton34_5.UseVisualStyleBackColor = True
        Me.RadioButton34_5.AutoSize = True
        '
        'RadioButton33_1
        '
        Me.RadioButton33_1.Location = New System.Drawing.Point(8, 20)
        Me.RadioButton33_1.Name = "RadioButton33_1"
        Me.RadioButton33_1.Size = New System.Drawing.Size(88, 17)
        Me.RadioButton33_1.TabIndex = 0
        Me.RadioButton33_1.Text = "RxATT"
        Me.RadioButton33_1.UseVisualStyleBackColor = True
        Me.RadioButton33_1.AutoSize = True
        '
        'RadioButton32_17
        '
        Me.RadioButton32_17.Location = New System.Drawing.Point(1062, 20)
        Me.RadioButton32_17.Name = "RadioButton32_17"
        Me.RadioButton32_17.Size = New System.Drawing.Size(95, 17)
        Me.RadioButton32_17.TabIndex = 10
        Me.RadioButton32_17.Text = "L.P. Bisel"
        Me.RadioButton32_17.UseVisualStyleBackColor = True
        Me.RadioButton32_17.AutoSize = True
        '
        'RadioButton31_16
        '
        Me.RadioButton31_16.Location = New System.Drawing.Point(951, 20)
        Me.RadioButton31_16.Name = "RadioButton31_16"
        Me.RadioButton31_16.Size = New System.Drawing.Size(95, 17)
        Me.RadioButton31_16.TabIndex = 9
        Me.RadioButton31_16.Text = "Visual"
        Me.RadioButton31_16.UseVisualStyleBackColor = True
        Me.RadioButton31_16.AutoSize = True
        '
        'RadioButton42_8
        '
        Me.RadioButton42_8.Location = New System.Drawing.Point(736, 20)
        Me.RadioButton42_8.Name = "RadioButton42_8"
        Me.RadioButton42_8.Size = New System.Drawing.Size(88, 17)
        Me.RadioButton42_8.TabIndex = 7
        Me.RadioButton42_8.Text = "Ferrita"
        Me.RadioButton42_8.UseVisualStyleBackColor = True
        Me.RadioButton42_8.AutoSize = True
        '
        'RadioButton41_7
        '
        Me.RadioButton41_7.Location = New System.Drawing.Point(632, 20)
        Me.RadioButton41_7.Name = "RadioButton41_7"
        Me.RadioButton41_7.Size = New System.Drawing.Size(88, 17)
        Me.RadioButton41_7.TabIndex = 6
        Me.RadioButton41_7.Text = "I.P.M."
        Me.RadioButton41_7.UseVisualStyleBackColor = True
        Me.RadioButton41_7.AutoSize = True
        '
        'RadioButton40_3
        '
        Me.RadioButton40_3.Location = New System.Drawing.Point(216, 20)
        Me.RadioButton40_3.Name = "RadioButton40_3"
        Me.RadioButton40_3.Size = New System.Drawing.Size(88, 17)
        Me.RadioButton40_3.TabIndex = 2
        Me.RadioButton40_3.Text = "US"
        Me.RadioButton40_3.UseVisualStyleBackColor = True
        Me.RadioButton40_3.AutoSize = True
        '
        'GroupBox21
        '
        Me.GroupBox21.Controls.Add(Me.GroupBox36)
        Me.GroupBox21.Controls.Add(Me.GroupBox35)
        Me.GroupBox21.Controls.Add(Me.GroupBox34)
        Me.GroupBox21.Controls.Add(Me.GroupBox33)
        Me.GroupBox21.Controls.Add(Me.GroupBox32)
        Me.GroupBox21.Controls.Add(Me.GroupBox31)
        Me.GroupBox21.Controls.Add(Me.GroupBox30)
        Me.GroupBox21.Controls.Add(Me.GroupBox29)
        Me.GroupBox21.Controls.Add(Me.GroupBox28)
        Me.GroupBox21.Controls.Add(Me.GroupBox27)
        Me.GroupBox21.Controls.Add(Me.GroupBox26)
        Me.GroupBox21.Controls.Add(Me.GroupBox25)
        Me.GroupBox21.Controls.Add(Me.GroupBox24)
        Me.GroupBox21.Controls.Add(Me.GroupBox22)
        Me.GroupBox21.Location = New System.Drawing.Point(8, 627)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Size = New System.Drawing.Size(1490, 232)
        Me.GroupBox21.TabIndex = 12
        Me.GroupBox21.Text = "Marcadas / realizadas"
        '
        'GroupBox22
        '
        Me.GroupBox22.Controls.Add(Me.TextBox44_AC_14)
        Me.GroupBox22.Controls.Add(Me.TextBox42_Aleado_14)
        Me.GroupBox22.Controls.Add(Me.TextBox43_Inox_14)
        Me.GroupBox22.Location = New System.Drawing.Point(8, 126)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New System.Drawing.Size(96, 98)
        Me.GroupBox22.TabIndex = 13
        Me.GroupBox22.Text = "Unión tipo 15"
        '
        'TextBox42_Aleado_14
        '
        Me.TextBox42_Aleado_14.Location = New System.Drawing.Point(8, 44)
        Me.TextBox42_Aleado_14.Name = "TextBox42_Aleado_14"
        Me.TextBox42_Aleado_14.Size = New System.Drawing.Size(80, 20)
        Me.TextBox42_Aleado_14.TabIndex = 1
        '
        'TextBox43_Inox_14
        '
        Me.TextBox43_Inox_14.Location = New System.Drawing.Point(8, 68)
        Me.TextBox43_Inox_14.Name = "TextBox43_Inox_14"
        Me.TextBox43_Inox_14.Size = New System.Drawing.Size(80, 20)
        Me.TextBox43_Inox_14.TabIndex = 2
        '
        'TextBox44_AC_14
        '
        Me.TextBox44_AC_14.Location = New System.Drawing.Point(8, 20)
        Me.TextBox44_AC_14.Name = "TextBox44_AC_14"
        Me.TextBox44_AC_14.Size = New System.Drawing.Size(80, 20)
        Me.TextBox44_AC_14.TabIndex = 0
        '
        'GroupBox24
        '
        Me.GroupBox24.Controls.Add(Me.TextBox47_AC_13)
        Me.GroupBox24.Controls.Add(Me.TextBox45_Aleado_13)
        Me.GroupBox24.Controls.Add(Me.TextBox46_Inox_13)
        Me.GroupBox24.Location = New System.Drawing.Point(1352, 20)
        Me.GroupBox24.Name = "GroupBox24"
        Me.GroupBox24.Size = New System.Drawing.Size(96, 98)
        Me.GroupBox24.TabIndex = 12
        Me.GroupBox24.Text = "Unión tipo 14"
        '
        'TextBox45_Aleado_13
        '
        Me.TextBox45_Aleado_13.Location = New System.Drawing.Point(8, 44)
        Me.TextBox45_Aleado_13.Name = "TextBox45_Aleado_13"
        Me.TextBox45_Aleado_13.Size = New System.Drawing.Size(80, 20)
        Me.TextBox45_Aleado_13.TabIndex = 1
        '
        'TextBox46_Inox_13
        '
        Me.TextBox46_Inox_13.Location = New System.Drawing.Point(8, 68)
        Me.TextBox46_Inox_13.Name = "TextBox46_Inox_13"
        Me.TextBox46_Inox_13.Size = New System.Drawing.Size(80, 20)
        Me.TextBox46_Inox_13.TabIndex = 2
        '
        'TextBox47_AC_13
        '
        Me.TextBox47_AC_13.Location = New System.Drawing.Point(8, 20)
        Me.TextBox47_AC_13.Name = "TextBox47_AC_13"
        Me.TextBox47_AC_13.Size = New System.Drawing.Size(80, 20)
        Me.TextBox47_AC_13.TabIndex = 0
        '
        'GroupBox25
        '
        Me.GroupBox25.Controls.Add(Me.TextBox50_AC_12)
        Me.GroupBox25.Controls.Add(Me.TextBox48_Aleado_12)
        Me.GroupBox25.Controls.Add(Me.TextBox49_Inox_12)
        Me.GroupBox25.Location = New System.Drawing.Point(1240, 20)
        Me.GroupBox25.Name = "GroupBox25"
        Me.GroupBox25.Size = New System.Drawing.Size(96, 98)
        Me.GroupBox25.TabIndex = 11
        Me.GroupBox25.Text = "Unión tipo 13"
        '
        'TextBox48_Aleado_12
        '
        Me.TextBox48_Aleado_12.Location = New System.Drawing.Point(8, 44)
        Me.TextBox48_Aleado_12.Name = "TextBox48_Aleado_12"
        Me.TextBox48_Aleado_12.Size = New System.Drawing.Size(80, 20)
        Me.TextBox48_Aleado_12.TabIndex = 1
        '
        'TextBox49_Inox_12
        '
        Me.TextBox49_Inox_12.Location = New System.Drawing.Point(8, 68)
        Me.TextBox49_Inox_12.Name = "TextBox49_Inox_12"
        Me.TextBox49_Inox_12.Size = New System.Drawing.Size(80, 20)
        Me.TextBox49_Inox_12.TabIndex = 2
        '
        'TextBox50_AC_12
        '
        Me.TextBox50_AC_12.Location = New System.Drawing.Point(8, 20)
        Me.TextBox50_AC_12.Name = "TextBox50_AC_12"
        Me.TextBox50_AC_12.Size = New System.Drawing.Size(80, 20)
        Me.TextBox50_AC_12.TabIndex = 0
        '
        'GroupBox26
        '
        Me.GroupBox26.Controls.Add(Me.TextBox53_AC_11)
        Me.GroupBox26.Controls.Add(Me.TextBox51_Aleado_11)
        Me.GroupBox26.Controls.Add(Me.TextBox52_Inox_11)
        Me.GroupBox26.Location = New System.Drawing.Point(1128, 20)
        Me.GroupBox26.Name = "GroupBox26"
        Me.GroupBox26.Size = New System.Drawing.Size(96, 98)
        Me.GroupBox26.TabIndex = 10
        Me.GroupBox26.Text = "Unión tipo 12"
        '
        'TextBox51_Aleado_11
        '
        Me.TextBox51_Aleado_11.Location = New System.Drawing.Point(8, 44)
        Me.TextBox51_Aleado_11.Name = "TextBox51_Aleado_11"
        Me.TextBox51_Aleado_11.Size = New System.Drawing.Size(80, 20)
        Me.TextBox51_Aleado_11.TabIndex = 1
        '
        'TextBox52_Inox_11
        '
        Me.TextBox52_Inox_11.Location = New System.Drawing.Point(8, 68)
        Me.TextBox52_Inox_11.Name = "TextBox52_Inox_11"
        Me.TextBox52_Inox_11.Size = New System.Drawing.Size(80, 20)
        Me.TextBox52_Inox_11.TabIndex = 2
        '
        'TextBox53_AC_11
        '
        Me.TextBox53_AC_11.Location = New System.Drawing.Point(8, 20)
        Me.TextBox53_AC_11.Name = "TextBox53_AC_11"
        Me.TextBox53_AC_11.Size = New System.Drawing.Size(80, 20)
        Me.TextBox53_AC_11.TabIndex = 0
        '
        'GroupBox27
        '
        Me.GroupBox27.Controls.Add(Me.TextBox56_AC_10)
        Me.GroupBox27.Controls.Add(Me.TextBox54_Aleado_10)
        Me.GroupBox27.Controls.Add(Me.TextBox55_Inox_10)
        Me.GroupBox27.Location = New System.Drawing.Point(1016, 20)
        Me.GroupBox27.Name = "GroupBox27"
        Me.GroupBox27.Size = New System.Drawing.Size(96, 98)
        Me.GroupBox27.TabIndex = 9
        Me.GroupBox27.Text = "Unión tipo 11"
        '
        'TextBox54_Aleado_10
        '
        Me.TextBox54_Aleado_10.Location = New System.Drawing.Point(8, 44)
        Me.TextBox54_Aleado_10.Name = "TextBox54_Aleado_10"
        Me.TextBox54_Aleado_10.Size = New System.Drawing.Size(80, 20)
        Me.TextBox54_Aleado_10.TabIndex = 1
        '
        'TextBox55_Inox_10
        '
        Me.TextBox55_Inox_10.Location = New System.Drawing.Point(8, 68)
        Me.TextBox55_Inox_10.Name = "TextBox55_Inox_10"
        Me.TextBox55_Inox_10.Size = New System.Drawing.Size(80, 20)
        Me.TextBox55_Inox_10.TabIndex = 2
        '
        'TextBox56_AC_10
        '
        Me.TextBox56_AC_10.Location = New System.Drawing.Point(8, 20)
        Me.TextBox56_AC_10.Name = "TextBox56_AC_10"
        Me.TextBox56_AC_10.Size = New System.Drawing.Size(80, 20)
        Me.TextBox56_AC_10.TabIndex = 0
        '
        'GroupBox28
        '
        Me.GroupBox28.Controls.Add(Me.TextBox59_AC_9)
        Me.GroupBox28.Controls.Add(Me.TextBox57_Aleado_9)
        Me.GroupBox28.Controls.Add(Me.TextBox58_Inox_9)
        Me.GroupBox28.Location = New System.Drawing.Point(904, 20)
        Me.GroupBox28.Name = "GroupBox28"
        Me.GroupBox28.Size = New System.Drawing.Size(96, 98)
        Me.GroupBox28.TabIndex = 8
        Me.GroupBox28.Text = "Unión tipo 9"
        '
        'TextBox57_Aleado_9
        '
        Me.TextBox57_Aleado_9.Location = New System.Drawing.Point(8, 44)
        Me.TextBox57_Aleado_9.Name = "TextBox57_Aleado_9"
        Me.TextBox57_Aleado_9.Size = New System.Drawing.Size(80, 20)
        Me.TextBox57_Aleado_9.TabIndex = 1
        '
        'TextBox58_Inox_9
        '
        Me.TextBox58_Inox_9.Location = New System.Drawing.Point(8, 68)
        Me.TextBox58_Inox_9.Name = "TextBox58_Inox_9"
        Me.TextBox58_Inox_9.Size = New System.Drawing.Size(80, 20)
        Me.TextBox58_Inox_9.TabIndex = 2
        '
        'TextBox59_AC_9
        '
        Me.TextBox59_AC_9.Location = New System.Drawing.Point(8, 20)
        Me.TextBox59_AC_9.Name = "TextBox59_AC_9"
        Me.TextBox59_AC_9.Size = New System.Drawing.Size(80, 20)
        Me.TextBox59_AC_9.TabIndex = 0
        '
        'GroupBox29
        '
        Me.GroupBox29.Controls.Add(Me.TextBox62_AC_8)
        Me.GroupBox29.Controls.Add(Me.TextBox60_Aleado_8)
        Me.GroupBox29.Controls.Add(Me.TextBox61_Inox_8)
        Me.GroupBox29.Location = New System.Drawing.Point(792, 20)
        Me.GroupBox29.Name = "GroupBox29"
        Me.GroupBox29.Size = New System.Drawing.Size(96, 98)
        Me.GroupBox29.TabIndex = 7
        Me.GroupBox29.Text = "Unión tipo 8"
        '
        'TextBox60_Aleado_8
        '
        Me.TextBox60_Aleado_8.Location = New System.Drawing.Point(8, 44)
        Me.TextBox60_Aleado_8.Name = "TextBox60_Aleado_8"
        Me.TextBox60_Aleado_8.Size = New System.Drawing.Size(80, 20)
        Me.TextBox60_Aleado_8.TabIndex = 1
        '
        'TextBox61_Inox_8
        '
        Me.TextBox61_Inox_8.Location = New System.Drawing.Point(8, 68)
        Me.TextBox61_Inox_8.Name = "TextBox61_Inox_8"
        Me.TextBox61_Inox_8.Size = New System.Drawing.Size(80, 20)
        Me.TextBox61_Inox_8.TabIndex = 2
        '
        'TextBox62_AC_8
        '
        Me.TextBox62_AC_8.Location = New System.Drawing.Point(8, 20)
        Me.TextBox62_AC_8.Name = "TextBox62_AC_8"
        Me.TextBox62_AC_8.Size = New System.Drawing.Size(80, 20)
        Me.TextBox62_AC_8.TabIndex = 0
        '
        'GroupBox30
        '
        Me.GroupBox30.Controls.Add(Me.TextBox65_AC_7)
        Me.GroupBox30.Controls.Add(Me.TextBox63_Aleado_7)
        Me.GroupBox30.Controls.Add(Me.TextBox64_Inox_7)
        Me.GroupBox30.Location = New System.Drawing.Point(680, 20)
        Me.GroupBox30.Name = "GroupBox30"
        Me.GroupBox30.Size = New System.Drawing.Size(96, 98)
        Me.GroupBox30.TabIndex = 6
        Me.GroupBox30.Text = "Unión tipo 7"
        '
        'TextBox63_Aleado_7
        '
        Me.TextBox63_Aleado_7.Location = New System.Drawing.Point(8, 44)
        Me.TextBox63_Aleado_7.Name = "TextBox63_Aleado_7"
        Me.TextBox63_Aleado_7.Size = New System.Drawing.Size(80, 20)
        Me.TextBox63_Aleado_7.TabIndex = 1
        '
        'TextBox64_Inox_7
        '
        Me.TextBox64_Inox_7.Location = New System.Drawing.Point(8, 68)
        Me.TextBox64_Inox_7.Name = "TextBox64_Inox_7"
        Me.TextBox64_Inox_7.Size = New System.Drawing.Size(80, 20)
        Me.TextBox64_Inox_7.TabIndex = 2
        '
        'TextBox65_AC_7
        '
        Me.TextBox65_AC_7.Location = New System.Drawing.Point(8, 20)
        Me.TextBox65_AC_7.Name = "TextBox65_AC_7"
        Me.TextBox65_AC_7.Size = New System.Drawing.Size(80, 20)
        Me.TextBox65_AC_7.TabIndex = 0
        '
        'GroupBox31
        '
        Me.GroupBox31.Controls.Add(Me.TextBox68_AC_6)
        Me.GroupBox31.Controls.Add(Me.TextBox66_Aleado_6)
        Me.GroupBox31.Controls.Add(Me.TextBox67_Inox_6)
        Me.GroupBox31.Location = New System.Drawing.Point(568, 20)
        Me.GroupBox31.Name = "GroupBox31"
        Me.GroupBox31.Size = New System.Drawing.Size(96, 98)
        Me.GroupBox31.TabIndex = 5
        Me.GroupBox31.Text = "Unión tipo 6"
        '
        'TextBox66_Aleado_6
        '
        Me.TextBox66_Aleado_6.Location = New System.Drawing.Point(8, 44)
        Me.TextBox66_Aleado_6.Name = "TextBox66_Aleado_6"
        Me.TextBox66_Aleado_6.Size = New System.Drawing.Size(80, 20)
        Me.TextBox66_Aleado_6.TabIndex = 1
        '
        'TextBox67_Inox_6
        '
        Me.TextBox67_Inox_6.Location = New System.Drawing.Point(8, 68)
        Me.TextBox67_Inox_6.Name = "TextBox67_Inox_6"
        Me.TextBox67_Inox_6.Size = New System.Drawing.Size(80, 20)
        Me.TextBox67_Inox_6.TabIndex = 2
        '
        'TextBox68_AC_6
        '
        Me.TextBox68_AC_6.Location = New System.Drawing.Point(8, 20)
        Me.TextBox68_AC_6.Name = "TextBox68_AC_6"
        Me.TextBox68_AC_6.Size = New System.Drawing.Size(80, 20)
        Me.TextBox68_AC_6.TabIndex = 0
        '
        'GroupBox32
        '
        Me.GroupBox32.Controls.Add(Me.TextBox71_AC_5)
        Me.GroupBox32.Controls.Add(Me.TextBox69_Aleado_5)
        Me.GroupBox32.Controls.Add(Me.TextBox70_Inox_5)
        Me.GroupBox32.Location = New System.Drawing.Point(456, 20)
        Me.GroupBox32.Name = "GroupBox32"
        Me.GroupBox32.Size = New System.Drawing.Size(96, 98)
        Me.GroupBox32.TabIndex = 4
        Me.GroupBox32.Text = "Unión tipo 5"
        '
        'TextBox69_Aleado_5
        '
        Me.TextBox69_Aleado_5.Location = New System.Drawing.Point(8, 44)
        Me.TextBox69_Aleado_5.Name = "TextBox69_Aleado_5"
        Me.TextBox69_Aleado_5.Size = New System.Drawing.Size(80, 20)
        Me.TextBox69_Aleado_5.TabIndex = 1
        '
        'TextBox70_Inox_5
        '
        Me.TextBox70_Inox_5.Location = New System.Drawing.Point(8, 68)
        Me.TextBox70_Inox_5.Name = "TextBox70_Inox_5"
        Me.TextBox70_Inox_5.Size = New System.Drawing.Size(80, 20)
        Me.TextBox70_Inox_5.TabIndex = 2
        '
        'TextBox71_AC_5
        '
        Me.TextBox71_AC_5.Location = New System.Drawing.Point(8, 20)
        Me.TextBox71_AC_5.Name = "TextBox71_AC_5"
        Me.TextBox71_AC_5.Size = New System.Drawing.Size(80, 20)
        Me.TextBox71_AC_5.TabIndex = 0
        '
        'GroupBox33
        '
        Me.GroupBox33.Controls.Add(Me.TextBox74_AC_4)
        Me.GroupBox33.Controls.Add(Me.TextBox72_Aleado_4)
        Me.GroupBox33.Controls.Add(Me.TextBox73_Inox_4)
        Me.GroupBox33.Location = New System.Drawing.Point(344, 20)
        Me.GroupBox33.Name = "GroupBox33"
        Me.GroupBox33.Size = New System.Drawing.Size(96, 98)
        Me.GroupBox33.TabIndex = 3
        Me.GroupBox33.Text = "Unión tipo 4"
        '
        'TextBox72_Aleado_4
        '
        Me.TextBox72_Aleado_4.Location = New System.Drawing.Point(8, 44)
        Me.TextBox72_Aleado_4.Name = "TextBox72_Aleado_4"
        Me.TextBox72_Aleado_4.Size = New System.Drawing.Size(80, 20)
        Me.TextBox72_Aleado_4.TabIndex = 1
        '
        'TextBox73_Inox_4
        '
        Me.TextBox73_Inox_4.Location = New System.Drawing.Point(8, 68)
        Me.TextBox73_Inox_4.Name = "TextBox73_Inox_4"
        Me.TextBox73_Inox_4.Size = New System.Drawing.Size(80, 20)
        Me.TextBox73_Inox_4.TabIndex = 2
        '
        'TextBox74_AC_4
        '
        Me.TextBox74_AC_4.Location = New System.Drawing.Point(8, 20)
        Me.TextBox74_AC_4.Name = "TextBox74_AC_4"
        Me.TextBox74_AC_4.Size = New System.Drawing.Size(80, 20)
        Me.TextBox74_AC_4.TabIndex = 0
        '
        'GroupBox34
        '
        Me.GroupBox34.Controls.Add(Me.TextBox77_AC_3)
        Me.GroupBox34.Controls.Add(Me.TextBox75_Aleado_3)
        Me.GroupBox34.Controls.Add(Me.TextBox76_Inox_3)
        Me.GroupBox34.Location = New System.Drawing.Point(232, 20)
        Me.GroupBox34.Name = "GroupBox34"
        Me.GroupBox34.Size = New System.Drawing.Size(96, 98)
        Me.GroupBox34.TabIndex = 2
        Me.GroupBox34.Text = "Unión tipo 3"
        '
        'TextBox75_Aleado_3
        '
        Me.TextBox75_Aleado_3.Location = New System.Drawing.Point(8, 44)
        Me.TextBox75_Aleado_3.Name = "TextBox75_Aleado_3"
        Me.TextBox75_Aleado_3.Size = New System.Drawing.Size(80, 20)
        Me.TextBox75_Aleado_3.TabIndex = 1
        '
        'TextBox76_Inox_3
        '
        Me.TextBox76_Inox_3.Location = New System.Drawing.Point(8, 68)
        Me.TextBox76_Inox_3.Name = "TextBox76_Inox_3"
        Me.TextBox76_Inox_3.Size = New System.Drawing.Size(80, 20)
        Me.TextBox76_Inox_3.TabIndex = 2
        '
        'TextBox77_AC_3
        '
        Me.TextBox77_AC_3.Location = New System.Drawing.Point(8, 20)
        Me.TextBox77_AC_3.Name = "TextBox77_AC_3"
        Me.TextBox77_AC_3.Size = New System.Drawing.Size(80, 20)
        Me.TextBox77_AC_3.TabIndex = 0
        '
        'GroupBox35
        '
        Me.GroupBox35.Controls.Add(Me.TextBox80_AC_2)
        Me.GroupBox35.Controls.Add(Me.TextBox78_Aleado_2)
        Me.GroupBox35.Controls.Add(Me.TextBox79_Inox_2)
        Me.GroupBox35.Location = New System.Drawing.Point(120, 20)
        Me.GroupBox35.Name = "GroupBox35"
        Me.GroupBox35.Size = New System.Drawing.Size(96, 98)
        Me.GroupBox35.TabIndex = 1
        Me.GroupBox35.Text = "Unión tipo 2"
        '
        'TextBox78_Aleado_2
        '
        Me.TextBox78_Aleado_2.Location = New System.Drawing.Point(8, 44)
        Me.TextBox78_Aleado_2.Name = "TextBox78_Aleado_2"
        Me.TextBox78_Aleado_2.Size = New System.Drawing.Size(80, 20)
        Me.TextBox78_Aleado_2.TabIndex = 1
        '
        'TextBox79_Inox_2
        '
        Me.TextBox79_Inox_2.Location = New System.Drawing.Point(8, 68)
        Me.TextBox79_Inox_2.Name = "TextBox79_Inox_2"
        Me.TextBox79_Inox_2.Size = New System.Drawing.Size(80, 20)
        Me.TextBox79_Inox_2.TabIndex = 2
        '
        'TextBox80_AC_2
        '
        Me.TextBox80_AC_2.Location = New System.Drawing.Point(8, 20)
        Me.TextBox80_AC_2.Name = "TextBox80_AC_2"
        Me.TextBox80_AC_2.Size = New System.Drawing.Size(80, 20)
        Me.TextBox80_AC_2.TabIndex = 0
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(8, 867)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(139, 13)
        Me.Label27.TabIndex = 13
        Me.Label27.Text = "AC / Aleado / Inox"
        '
        'GroupBox36
        '
        Me.GroupBox36.Controls.Add(Me.TextBox83_AC_1)
        Me.GroupBox36.Controls.Add(Me.TextBox81_Aleado_1)
        Me.GroupBox36.Controls.Add(Me.TextBox82_Inox_1)
        Me.GroupBox36.Location = New System.Drawing.Point(8, 20)
        Me.GroupBox36.Name = "GroupBox36"
        Me.GroupBox36.Size = New System.Drawing.Size(96, 98)
        Me.GroupBox36.TabIndex = 0
        Me.GroupBox36.Text = "Unión tipo 1"
        '
        'TextBox81_Aleado_1
        '
        Me.TextBox81_Aleado_1.Location = New System.Drawing.Point(8, 44)
        Me.TextBox81_Aleado_1.Name = "TextBox81_Aleado_1"
        Me.TextBox81_Aleado_1.Size = New System.Drawing.Size(80, 20)
        Me.TextBox81_Aleado_1.TabIndex = 1
        '
        'TextBox82_Inox_1
        '
        Me.TextBox82_Inox_1.Location = New System.Drawing.Point(8, 68)
        Me.TextBox82_Inox_1.Name = "TextBox82_Inox_1"
        Me.TextBox82_Inox_1.Size = New System.Drawing.Size(80, 20)
        Me.TextBox82_Inox_1.TabIndex = 2
        '
        'TextBox83_AC_1
        '
        Me.TextBox83_AC_1.Location = New System.Drawing.Point(8, 20)
        Me.TextBox83_AC_1.Name = "TextBox83_AC_1"
        Me.TextBox83_AC_1.Size = New System.Drawing.Size(80, 20)
        Me.TextBox83_AC_1.TabIndex = 0
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(163, 867)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(10, 13)
        Me.Label37.TabIndex = 14
        Me.Label37.Text = ""
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(302, 44)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(102, 13)
        Me.Label70.TabIndex = 12
        Me.Label70.Text = "Subcircuito 2"
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(1259, 8)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(160, 25)
        Me.Button13.TabIndex = 9
        Me.Button13.Text = "Actualizar circuito"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(244, 97)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(81, 13)
        Me.Label63.TabIndex = 18
        Me.Label63.Text = "Isométrico"
        '
        'ComboBox36
        '
        Me.ComboBox36.FormattingEnabled = True
        Me.ComboBox36.Location = New System.Drawing.Point(331, 94)
        Me.ComboBox36.Name = "ComboBox36"
        Me.ComboBox36.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox36.TabIndex = 19
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(928, 11)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(59, 13)
        Me.Label71.TabIndex = 6
        Me.Label71.Text = "Presión"
        '
        'TextBox42
        '
        Me.TextBox42.Location = New System.Drawing.Point(993, 8)
        Me.TextBox42.Name = "TextBox42"
        Me.TextBox42.Size = New System.Drawing.Size(110, 20)
        Me.TextBox42.TabIndex = 7
        '
        'Label122
        '
        Me.Label122.AutoSize = True
        Me.Label122.Location = New System.Drawing.Point(266, 52)
        Me.Label122.Name = "Label122"
        Me.Label122.Size = New System.Drawing.Size(66, 13)
        Me.Label122.TabIndex = 12
        Me.Label122.Text = "Circuito"
        '
        'ComboBox20
        '
        Me.ComboBox20.FormattingEnabled = True
        Me.ComboBox20.Location = New System.Drawing.Point(338, 49)
        Me.ComboBox20.Name = "ComboBox20"
        Me.ComboBox20.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox20.TabIndex = 13
        '
        'DataGridView3
        '
        Me.DataGridView3.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewComboBoxColumn47, Me.DataGridViewComboBoxColumn66, Me.Column1, Me.Column14, Me.DataGridViewComboBoxColumn67, Me.Column2, Me.Column26})
        Me.DataGridView3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView3.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView3.Location = New System.Drawing.Point(502, 127)
        Me.DataGridView3.Name = "DataGridView3"
        Me.DataGridView3.Size = New System.Drawing.Size(520, 300)
        Me.DataGridView3.TabIndex = 29
        '
        'Label135
        '
        Me.Label135.AutoSize = True
        Me.Label135.Location = New System.Drawing.Point(449, 867)
        Me.Label135.Name = "Label135"
        Me.Label135.Size = New System.Drawing.Size(10, 13)
        Me.Label135.TabIndex = 25
        Me.Label135.Text = ""
        '
        'Label134
        '
        Me.Label134.AutoSize = True
        Me.Label134.Location = New System.Drawing.Point(423, 867)
        Me.Label134.Name = "Label134"
        Me.Label134.Size = New System.Drawing.Size(10, 13)
        Me.Label134.TabIndex = 24
        Me.Label134.Text = ""
        '
        'Label133
        '
        Me.Label133.AutoSize = True
        Me.Label133.Location = New System.Drawing.Point(397, 867)
        Me.Label133.Name = "Label133"
        Me.Label133.Size = New System.Drawing.Size(10, 13)
        Me.Label133.TabIndex = 23
        Me.Label133.Text = ""
        '
        'Label132
        '
        Me.Label132.AutoSize = True
        Me.Label132.Location = New System.Drawing.Point(371, 867)
        Me.Label132.Name = "Label132"
        Me.Label132.Size = New System.Drawing.Size(10, 13)
        Me.Label132.TabIndex = 22
        Me.Label132.Text = ""
        '
        'Label131
        '
        Me.Label131.AutoSize = True
        Me.Label131.Location = New System.Drawing.Point(345, 867)
        Me.Label131.Name = "Label131"
        Me.Label131.Size = New System.Drawing.Size(10, 13)
        Me.Label131.TabIndex = 21
        Me.Label131.Text = ""
        '
        'Label130
        '
        Me.Label130.AutoSize = True
        Me.Label130.Location = New System.Drawing.Point(319, 867)
        Me.Label130.Name = "Label130"
        Me.Label130.Size = New System.Drawing.Size(10, 13)
        Me.Label130.TabIndex = 20
        Me.Label130.Text = ""
        '
        'Label129
        '
        Me.Label129.AutoSize = True
        Me.Label129.Location = New System.Drawing.Point(293, 867)
        Me.Label129.Name = "Label129"
        Me.Label129.Size = New System.Drawing.Size(10, 13)
        Me.Label129.TabIndex = 19
        Me.Label129.Text = ""
        '
        'Label128
        '
        Me.Label128.AutoSize = True
        Me.Label128.Location = New System.Drawing.Point(267, 867)
        Me.Label128.Name = "Label128"
        Me.Label128.Size = New System.Drawing.Size(10, 13)
        Me.Label128.TabIndex = 18
        Me.Label128.Text = ""
        '
        'Label127
        '
        Me.Label127.AutoSize = True
        Me.Label127.Location = New System.Drawing.Point(241, 867)
        Me.Label127.Name = "Label127"
        Me.Label127.Size = New System.Drawing.Size(10, 13)
        Me.Label127.TabIndex = 17
        Me.Label127.Text = ""
        '
        'Label126
        '
        Me.Label126.AutoSize = True
        Me.Label126.Location = New System.Drawing.Point(215, 867)
        Me.Label126.Name = "Label126"
        Me.Label126.Size = New System.Drawing.Size(10, 13)
        Me.Label126.TabIndex = 16
        Me.Label126.Text = ""
        '
        'Label125
        '
        Me.Label125.AutoSize = True
        Me.Label125.Location = New System.Drawing.Point(189, 867)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(10, 13)
        Me.Label125.TabIndex = 15
        Me.Label125.Text = ""
        '
        'Label136
        '
        Me.Label136.AutoSize = True
        Me.Label136.Location = New System.Drawing.Point(475, 867)
        Me.Label136.Name = "Label136"
        Me.Label136.Size = New System.Drawing.Size(10, 13)
        Me.Label136.TabIndex = 26
        Me.Label136.Text = ""
        '
        'Label138
        '
        Me.Label138.AutoSize = True
        Me.Label138.Location = New System.Drawing.Point(501, 867)
        Me.Label138.Name = "Label138"
        Me.Label138.Size = New System.Drawing.Size(10, 13)
        Me.Label138.TabIndex = 27
        Me.Label138.Text = ""
        '
        'Button23
        '
        Me.Button23.Location = New System.Drawing.Point(324, 114)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(116, 25)
        Me.Button23.TabIndex = 6
        Me.Button23.Text = "Marcar a mano"
        Me.Button23.UseVisualStyleBackColor = True
        '
        'DataGridViewComboBoxColumn47
        '
        Me.DataGridViewComboBoxColumn47.HeaderText = "Unión"
        Me.DataGridViewComboBoxColumn47.Name = "DataGridViewComboBoxColumn47"
        '
        'DataGridViewComboBoxColumn66
        '
        Me.DataGridViewComboBoxColumn66.HeaderText = "Tipo"
        Me.DataGridViewComboBoxColumn66.Name = "DataGridViewComboBoxColumn66"
        '
        'Column1
        '
        Me.Column1.HeaderText = "Diámetro"
        Me.Column1.Name = "Column1"
        '
        'Column14
        '
        Me.Column14.HeaderText = "Schedule"
        Me.Column14.Name = "Column14"
        '
        'DataGridViewComboBoxColumn67
        '
        Me.DataGridViewComboBoxColumn67.HeaderText = "Material"
        Me.DataGridViewComboBoxColumn67.Name = "DataGridViewComboBoxColumn67"
        '
        'Column2
        '
        Me.Column2.HeaderText = "id_union"
        Me.Column2.Name = "Column2"
        '
        'Column26
        '
        Me.Column26.HeaderText = "id_isometrico"
        Me.Column26.Name = "Column26"
        '
        'Column34
        '
        Me.Column34.HeaderText = "Unión"
        Me.Column34.Name = "Column34"
        '
        'Column35
        '
        Me.Column35.HeaderText = "Armador 1"
        Me.Column35.Name = "Column35"
        '
        'Column36
        '
        Me.Column36.HeaderText = "Armador 2"
        Me.Column36.Name = "Column36"
        '
        'Column37
        '
        Me.Column37.HeaderText = "Fecha armado"
        Me.Column37.Name = "Column37"
        '
        'Column38
        '
        Me.Column38.HeaderText = "Soldador 1"
        Me.Column38.Name = "Column38"
        '
        'Column21
        '
        Me.Column21.HeaderText = "Soldador 2"
        Me.Column21.Name = "Column21"
        '
        'Button33
        '
        Me.Button33.Location = New System.Drawing.Point(486, 8)
        Me.Button33.Name = "Button33"
        Me.Button33.Size = New System.Drawing.Size(90, 25)
        Me.Button33.TabIndex = 2
        Me.Button33.Text = "Buscar"
        Me.Button33.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(399, 20)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(102, 25)
        Me.Button12.TabIndex = 3
        Me.Button12.Text = "Ver informe"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.Location = New System.Drawing.Point(8, 82)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(168, 17)
        Me.CheckBox4.TabIndex = 11
        Me.CheckBox4.Text = "Informe provisional"
        Me.CheckBox4.UseVisualStyleBackColor = True
        Me.CheckBox4.AutoSize = True
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.GroupBox19)
        Me.TabPage9.Controls.Add(Me.GroupBox45)
        Me.TabPage9.Controls.Add(Me.Button27)
        Me.TabPage9.Controls.Add(Me.DataGridView2)
        Me.TabPage9.Controls.Add(Me.GroupBox9)
        Me.TabPage9.Controls.Add(Me.Panel9)
        Me.TabPage9.Controls.Add(Me.Panel10)
        Me.TabPage9.Controls.Add(Me.Panel11)
        Me.TabPage9.Controls.Add(Me.Panel12)
        Me.TabPage9.Controls.Add(Me.RadioButton19)
        Me.TabPage9.Controls.Add(Me.RadioButton20)
        Me.TabPage9.Controls.Add(Me.RadioButton21)
        Me.TabPage9.Controls.Add(Me.RadioButton22)
        Me.TabPage9.Controls.Add(Me.RadioButton23)
        Me.TabPage9.Controls.Add(Me.RadioButton24)
        Me.TabPage9.Controls.Add(Me.RadioButton25)
        Me.TabPage9.Controls.Add(Me.RadioButton26)
        Me.TabPage9.Controls.Add(Me.Button36)
        Me.TabPage9.Controls.Add(Me.Button37)
        Me.TabPage9.Controls.Add(Me.Button39)
        Me.TabPage9.Controls.Add(Me.CheckBox5)
        Me.TabPage9.Controls.Add(Me.Label113)
        Me.TabPage9.Controls.Add(Me.Label96)
        Me.TabPage9.Controls.Add(Me.Label98)
        Me.TabPage9.Controls.Add(Me.Panel8)
        Me.TabPage9.Controls.Add(Me.DataGridView4)
        Me.TabPage9.Controls.Add(Me.DataGridView5)
        Me.TabPage9.Controls.Add(Me.DataGridView6)
        Me.TabPage9.Controls.Add(Me.DataGridView7)
        Me.TabPage9.Controls.Add(Me.DataGridView8)
        Me.TabPage9.Controls.Add(Me.MonthCalendar1)
        Me.TabPage9.Controls.Add(Me.MonthCalendar2)
        Me.TabPage9.Controls.Add(Me.Chart1)
        Me.TabPage9.Controls.Add(Me.Chart2)
        Me.TabPage9.Controls.Add(Me.Label119)
        Me.TabPage9.Controls.Add(Me.TextBox22)
        Me.TabPage9.Controls.Add(Me.TextBox23)
        Me.TabPage9.Controls.Add(Me.Label123)
        Me.TabPage9.Controls.Add(Me.TextBox24)
        Me.TabPage9.Controls.Add(Me.TextBox25)
        Me.TabPage9.Controls.Add(Me.Label124)
        Me.TabPage9.Controls.Add(Me.TextBox28)
        Me.TabPage9.Controls.Add(Me.TextBox29)
        Me.TabPage9.Controls.Add(Me.Label154)
        Me.TabPage9.Controls.Add(Me.TextBox30)
        Me.TabPage9.Controls.Add(Me.TextBox31)
        Me.TabPage9.Controls.Add(Me.Label155)
        Me.TabPage9.Controls.Add(Me.TextBox32)
        Me.TabPage9.Controls.Add(Me.TextBox33)
        Me.TabPage9.Controls.Add(Me.Label156)
        Me.TabPage9.Controls.Add(Me.TextBox34)
        Me.TabPage9.Controls.Add(Me.Label157)
        Me.TabPage9.Controls.Add(Me.Label160)
        Me.TabPage9.Controls.Add(Me.TextBox35)
        Me.TabPage9.Controls.Add(Me.TextBox36)
        Me.TabPage9.Controls.Add(Me.Label166)
        Me.TabPage9.Controls.Add(Me.TextBox37)
        Me.TabPage9.Controls.Add(Me.TextBox38)
        Me.TabPage9.Controls.Add(Me.Label167)
        Me.TabPage9.Controls.Add(Me.TextBox39)
        Me.TabPage9.Controls.Add(Me.TextBox43)
        Me.TabPage9.Controls.Add(Me.Label168)
        Me.TabPage9.Controls.Add(Me.TextBox44)
        Me.TabPage9.Controls.Add(Me.TextBox45)
        Me.TabPage9.Controls.Add(Me.Label169)
        Me.TabPage9.Controls.Add(Me.TextBox46)
        Me.TabPage9.Controls.Add(Me.TextBox47)
        Me.TabPage9.Controls.Add(Me.Label170)
        Me.TabPage9.Controls.Add(Me.TextBox48)
        Me.TabPage9.Controls.Add(Me.Label171)
        Me.TabPage9.Controls.Add(Me.Label172)
        Me.TabPage9.AutoScroll = True
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage9.Size = New System.Drawing.Size(1524, 829)
        Me.TabPage9.TabIndex = 6
        Me.TabPage9.Text = "Resumen"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'Button27
        '
        Me.Button27.Location = New System.Drawing.Point(860, 8)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(109, 25)
        Me.Button27.TabIndex = 2
        Me.Button27.Text = "Welding Book"
        Me.Button27.UseVisualStyleBackColor = True
        '
        'RadioButton19
        '
        Me.RadioButton19.Location = New System.Drawing.Point(284, 319)
        Me.RadioButton19.Name = "RadioButton19"
        Me.RadioButton19.Size = New System.Drawing.Size(30, 17)
        Me.RadioButton19.TabIndex = 9
        Me.RadioButton19.Text = ""
        Me.RadioButton19.UseVisualStyleBackColor = True
        Me.RadioButton19.AutoSize = True
        Me.RadioButton19.Enabled = False
        '
        'RadioButton20
        '
        Me.RadioButton20.Location = New System.Drawing.Point(330, 319)
        Me.RadioButton20.Name = "RadioButton20"
        Me.RadioButton20.Size = New System.Drawing.Size(30, 17)
        Me.RadioButton20.TabIndex = 10
        Me.RadioButton20.Text = ""
        Me.RadioButton20.UseVisualStyleBackColor = True
        Me.RadioButton20.AutoSize = True
        Me.RadioButton20.Enabled = False
        '
        'RadioButton22
        '
        Me.RadioButton22.Location = New System.Drawing.Point(422, 319)
        Me.RadioButton22.Name = "RadioButton22"
        Me.RadioButton22.Size = New System.Drawing.Size(30, 17)
        Me.RadioButton22.TabIndex = 12
        Me.RadioButton22.Text = ""
        Me.RadioButton22.UseVisualStyleBackColor = True
        Me.RadioButton22.AutoSize = True
        Me.RadioButton22.Enabled = False
        '
        'RadioButton21
        '
        Me.RadioButton21.Location = New System.Drawing.Point(376, 319)
        Me.RadioButton21.Name = "RadioButton21"
        Me.RadioButton21.Size = New System.Drawing.Size(30, 17)
        Me.RadioButton21.TabIndex = 11
        Me.RadioButton21.Text = ""
        Me.RadioButton21.UseVisualStyleBackColor = True
        Me.RadioButton21.AutoSize = True
        Me.RadioButton21.Enabled = False
        '
        'RadioButton24
        '
        Me.RadioButton24.Location = New System.Drawing.Point(514, 319)
        Me.RadioButton24.Name = "RadioButton24"
        Me.RadioButton24.Size = New System.Drawing.Size(30, 17)
        Me.RadioButton24.TabIndex = 14
        Me.RadioButton24.Text = ""
        Me.RadioButton24.UseVisualStyleBackColor = True
        Me.RadioButton24.AutoSize = True
        Me.RadioButton24.Enabled = False
        '
        'RadioButton23
        '
        Me.RadioButton23.Location = New System.Drawing.Point(468, 319)
        Me.RadioButton23.Name = "RadioButton23"
        Me.RadioButton23.Size = New System.Drawing.Size(30, 17)
        Me.RadioButton23.TabIndex = 13
        Me.RadioButton23.Text = ""
        Me.RadioButton23.UseVisualStyleBackColor = True
        Me.RadioButton23.AutoSize = True
        Me.RadioButton23.Enabled = False
        '
        'Column7
        '
        Me.Column7.HeaderText = "Column7"
        Me.Column7.Name = "Column7"
        '
        'Column6
        '
        Me.Column6.HeaderText = "Column6"
        Me.Column6.Name = "Column6"
        '
        'Column5
        '
        Me.Column5.HeaderText = "Column5"
        Me.Column5.Name = "Column5"
        '
        'Column4
        '
        Me.Column4.HeaderText = "Column4"
        Me.Column4.Name = "Column4"
        '
        'Column3
        '
        Me.Column3.HeaderText = "Column3"
        Me.Column3.Name = "Column3"
        '
        'RadioButton26
        '
        Me.RadioButton26.Location = New System.Drawing.Point(606, 319)
        Me.RadioButton26.Name = "RadioButton26"
        Me.RadioButton26.Size = New System.Drawing.Size(30, 17)
        Me.RadioButton26.TabIndex = 16
        Me.RadioButton26.Text = ""
        Me.RadioButton26.UseVisualStyleBackColor = True
        Me.RadioButton26.AutoSize = True
        Me.RadioButton26.Enabled = False
        '
        'RadioButton25
        '
        Me.RadioButton25.Location = New System.Drawing.Point(560, 319)
        Me.RadioButton25.Name = "RadioButton25"
        Me.RadioButton25.Size = New System.Drawing.Size(30, 17)
        Me.RadioButton25.TabIndex = 15
        Me.RadioButton25.Text = ""
        Me.RadioButton25.UseVisualStyleBackColor = True
        Me.RadioButton25.AutoSize = True
        Me.RadioButton25.Enabled = False
        '
        'RB_asunto
        '
        Me.RB_asunto.Location = New System.Drawing.Point(231, 20)
        Me.RB_asunto.Name = "RB_asunto"
        Me.RB_asunto.Size = New System.Drawing.Size(73, 17)
        Me.RB_asunto.TabIndex = 2
        Me.RB_asunto.Text = "Asunto"
        Me.RB_asunto.UseVisualStyleBackColor = True
        Me.RB_asunto.AutoSize = True
        '
        'RB_circuito
        '
        Me.RB_circuito.Location = New System.Drawing.Point(127, 20)
        Me.RB_circuito.Name = "RB_circuito"
        Me.RB_circuito.Size = New System.Drawing.Size(88, 17)
        Me.RB_circuito.TabIndex = 1
        Me.RB_circuito.Text = "Circuito"
        Me.RB_circuito.UseVisualStyleBackColor = True
        Me.RB_circuito.AutoSize = True
        '
        'RB_isometrico
        '
        Me.RB_isometrico.Location = New System.Drawing.Point(8, 20)
        Me.RB_isometrico.Name = "RB_isometrico"
        Me.RB_isometrico.Size = New System.Drawing.Size(103, 17)
        Me.RB_isometrico.TabIndex = 0
        Me.RB_isometrico.Text = "Isometrico"
        Me.RB_isometrico.UseVisualStyleBackColor = True
        Me.RB_isometrico.AutoSize = True
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage7)
        Me.TabControl2.Controls.Add(Me.TabPage8)
        Me.TabControl2.Location = New System.Drawing.Point(8, 201)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.Size = New System.Drawing.Size(1496, 570)
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.TabIndex = 0
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.Label153)
        Me.TabPage7.Controls.Add(Me.GroupBox10)
        Me.TabPage7.Controls.Add(Me.Button33)
        Me.TabPage7.Controls.Add(Me.Button24)
        Me.TabPage7.Controls.Add(Me.Label139)
        Me.TabPage7.Controls.Add(Me.Label140)
        Me.TabPage7.Controls.Add(Me.Label141)
        Me.TabPage7.Controls.Add(Me.Label142)
        Me.TabPage7.Controls.Add(Me.Label143)
        Me.TabPage7.Controls.Add(Me.Label144)
        Me.TabPage7.Controls.Add(Me.Label145)
        Me.TabPage7.Controls.Add(Me.Label149)
        Me.TabPage7.Controls.Add(Me.Label150)
        Me.TabPage7.Controls.Add(Me.Label151)
        Me.TabPage7.Controls.Add(Me.Label152)
        Me.TabPage7.Controls.Add(Me.Panel3)
        Me.TabPage7.AutoScroll = True
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(1488, 544)
        Me.TabPage7.TabIndex = 0
        Me.TabPage7.Text = "Preparar remesa"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'Button24
        '
        Me.Button24.Location = New System.Drawing.Point(592, 8)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(160, 25)
        Me.Button24.TabIndex = 3
        Me.Button24.Text = "Pasar a laboratorio"
        Me.Button24.UseVisualStyleBackColor = True
        '
        'Label139
        '
        Me.Label139.AutoSize = True
        Me.Label139.Location = New System.Drawing.Point(358, 61)
        Me.Label139.Name = "Label139"
        Me.Label139.Size = New System.Drawing.Size(48, 13)
        Me.Label139.TabIndex = 4
        Me.Label139.Text = "RxATT"
        '
        'Panel3
        '
        Me.Panel3.AutoScroll = True
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Location = New System.Drawing.Point(0, 81)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1480, 420)
        Me.Panel3.TabIndex = 15
        '
        'Label153
        '
        Me.Label153.AutoSize = True
        Me.Label153.Location = New System.Drawing.Point(8, 8)
        Me.Label153.Name = "Label153"
        Me.Label153.Size = New System.Drawing.Size(146, 13)
        Me.Label153.TabIndex = 0
        Me.Label153.Text = "Desglose Isometrico"
        '
        'Label140
        '
        Me.Label140.AutoSize = True
        Me.Label140.Location = New System.Drawing.Point(438, 61)
        Me.Label140.Name = "Label140"
        Me.Label140.Size = New System.Drawing.Size(48, 13)
        Me.Label140.TabIndex = 5
        Me.Label140.Text = "L.P. Final"
        '
        'Label152
        '
        Me.Label152.AutoSize = True
        Me.Label152.Location = New System.Drawing.Point(1158, 61)
        Me.Label152.Name = "Label152"
        Me.Label152.Size = New System.Drawing.Size(48, 13)
        Me.Label152.TabIndex = 14
        Me.Label152.Text = "Par apriete"
        '
        'Label151
        '
        Me.Label151.AutoSize = True
        Me.Label151.Location = New System.Drawing.Point(1078, 61)
        Me.Label151.Name = "Label151"
        Me.Label151.Size = New System.Drawing.Size(48, 13)
        Me.Label151.TabIndex = 13
        Me.Label151.Text = "P. Hidr."
        '
        'Label141
        '
        Me.Label141.AutoSize = True
        Me.Label141.Location = New System.Drawing.Point(518, 61)
        Me.Label141.Name = "Label141"
        Me.Label141.Size = New System.Drawing.Size(48, 13)
        Me.Label141.TabIndex = 6
        Me.Label141.Text = "US"
        '
        'Label150
        '
        Me.Label150.AutoSize = True
        Me.Label150.Location = New System.Drawing.Point(998, 61)
        Me.Label150.Name = "Label150"
        Me.Label150.Size = New System.Drawing.Size(48, 13)
        Me.Label150.TabIndex = 12
        Me.Label150.Text = "Fugas"
        '
        'Label149
        '
        Me.Label149.AutoSize = True
        Me.Label149.Location = New System.Drawing.Point(918, 61)
        Me.Label149.Name = "Label149"
        Me.Label149.Size = New System.Drawing.Size(48, 13)
        Me.Label149.TabIndex = 11
        Me.Label149.Text = "Ferrita"
        '
        'Label142
        '
        Me.Label142.AutoSize = True
        Me.Label142.Location = New System.Drawing.Point(598, 61)
        Me.Label142.Name = "Label142"
        Me.Label142.Size = New System.Drawing.Size(48, 13)
        Me.Label142.TabIndex = 7
        Me.Label142.Text = "P.M."
        '
        'Label145
        '
        Me.Label145.AutoSize = True
        Me.Label145.Location = New System.Drawing.Point(838, 61)
        Me.Label145.Name = "Label145"
        Me.Label145.Size = New System.Drawing.Size(48, 13)
        Me.Label145.TabIndex = 10
        Me.Label145.Text = "I.P.M."
        '
        'Label144
        '
        Me.Label144.AutoSize = True
        Me.Label144.Location = New System.Drawing.Point(758, 61)
        Me.Label144.Name = "Label144"
        Me.Label144.Size = New System.Drawing.Size(48, 13)
        Me.Label144.TabIndex = 9
        Me.Label144.Text = "Durezas"
        '
        'Label143
        '
        Me.Label143.AutoSize = True
        Me.Label143.Location = New System.Drawing.Point(678, 61)
        Me.Label143.Name = "Label143"
        Me.Label143.Size = New System.Drawing.Size(48, 13)
        Me.Label143.TabIndex = 8
        Me.Label143.Text = "Trat. Term."
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.Label28)
        Me.TabPage8.Controls.Add(Me.ComboBox64)
        Me.TabPage8.Controls.Add(Me.Button26)
        Me.TabPage8.Controls.Add(Me.Label36)
        Me.TabPage8.Controls.Add(Me.ComboBox65)
        Me.TabPage8.Controls.Add(Me.Button25)
        Me.TabPage8.Controls.Add(Me.Button28)
        Me.TabPage8.Controls.Add(Me.Button34)
        Me.TabPage8.Controls.Add(Me.Label159)
        Me.TabPage8.Controls.Add(Me.Label158)
        Me.TabPage8.Controls.Add(Me.Label161)
        Me.TabPage8.Controls.Add(Me.Label162)
        Me.TabPage8.Controls.Add(Me.Label163)
        Me.TabPage8.Controls.Add(Me.Label164)
        Me.TabPage8.Controls.Add(Me.Label165)
        Me.TabPage8.Controls.Add(Me.Panel4)
        Me.TabPage8.AutoScroll = True
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage8.Size = New System.Drawing.Size(1488, 544)
        Me.TabPage8.TabIndex = 1
        Me.TabPage8.Text = "Resultados"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(401, 8)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(117, 13)
        Me.Label36.TabIndex = 3
        Me.Label36.Text = "Informe destino"
        '
        'ComboBox65
        '
        Me.ComboBox65.FormattingEnabled = True
        Me.ComboBox65.Location = New System.Drawing.Point(534, 8)
        Me.ComboBox65.Name = "ComboBox65"
        Me.ComboBox65.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox65.TabIndex = 4
        '
        'Button25
        '
        Me.Button25.Location = New System.Drawing.Point(720, 8)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(131, 25)
        Me.Button25.TabIndex = 5
        Me.Button25.Text = "Mover a informe"
        Me.Button25.UseVisualStyleBackColor = True
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(8, 8)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(51, 13)
        Me.Label28.TabIndex = 0
        Me.Label28.Text = "Remesa"
        '
        'ComboBox64
        '
        Me.ComboBox64.FormattingEnabled = True
        Me.ComboBox64.Location = New System.Drawing.Point(75, 8)
        Me.ComboBox64.Name = "ComboBox64"
        Me.ComboBox64.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox64.TabIndex = 1
        '
        'Label165
        '
        Me.Label165.AutoSize = True
        Me.Label165.Location = New System.Drawing.Point(205, 41)
        Me.Label165.Name = "Label165"
        Me.Label165.Size = New System.Drawing.Size(10, 13)
        Me.Label165.TabIndex = 14
        Me.Label165.Text = ""
        '
        'Label164
        '
        Me.Label164.AutoSize = True
        Me.Label164.Location = New System.Drawing.Point(179, 41)
        Me.Label164.Name = "Label164"
        Me.Label164.Size = New System.Drawing.Size(10, 13)
        Me.Label164.TabIndex = 13
        Me.Label164.Text = ""
        '
        'Label163
        '
        Me.Label163.AutoSize = True
        Me.Label163.Location = New System.Drawing.Point(153, 41)
        Me.Label163.Name = "Label163"
        Me.Label163.Size = New System.Drawing.Size(10, 13)
        Me.Label163.TabIndex = 12
        Me.Label163.Text = ""
        '
        'Label159
        '
        Me.Label159.AutoSize = True
        Me.Label159.Location = New System.Drawing.Point(8, 41)
        Me.Label159.Name = "Label159"
        Me.Label159.Size = New System.Drawing.Size(51, 13)
        Me.Label159.TabIndex = 8
        Me.Label159.Text = "Todo A"
        '
        'Panel4
        '
        Me.Panel4.AutoScroll = True
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Location = New System.Drawing.Point(8, 62)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1206, 430)
        Me.Panel4.TabIndex = 15
        '
        'Label162
        '
        Me.Label162.AutoSize = True
        Me.Label162.Location = New System.Drawing.Point(127, 41)
        Me.Label162.Name = "Label162"
        Me.Label162.Size = New System.Drawing.Size(10, 13)
        Me.Label162.TabIndex = 11
        Me.Label162.Text = ""
        '
        'Label161
        '
        Me.Label161.AutoSize = True
        Me.Label161.Location = New System.Drawing.Point(101, 41)
        Me.Label161.Name = "Label161"
        Me.Label161.Size = New System.Drawing.Size(10, 13)
        Me.Label161.TabIndex = 10
        Me.Label161.Text = ""
        '
        'Label158
        '
        Me.Label158.AutoSize = True
        Me.Label158.Location = New System.Drawing.Point(75, 41)
        Me.Label158.Name = "Label158"
        Me.Label158.Size = New System.Drawing.Size(10, 13)
        Me.Label158.TabIndex = 9
        Me.Label158.Text = ""
        '
        'Button26
        '
        Me.Button26.Location = New System.Drawing.Point(261, 8)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(124, 25)
        Me.Button26.TabIndex = 2
        Me.Button26.Text = "Mover a remesa"
        Me.Button26.UseVisualStyleBackColor = True
        '
        'Button28
        '
        Me.Button28.Location = New System.Drawing.Point(867, 8)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(160, 25)
        Me.Button28.TabIndex = 6
        Me.Button28.Text = "Guardar rechazos RX"
        Me.Button28.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.RadioButton5)
        Me.GroupBox6.Controls.Add(Me.RadioButton6)
        Me.GroupBox6.Location = New System.Drawing.Point(817, 41)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(500, 45)
        Me.GroupBox6.TabIndex = 15
        Me.GroupBox6.Text = "Resultado prueba"
        '
        'RadioButton6
        '
        Me.RadioButton6.Location = New System.Drawing.Point(61, 20)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(51, 17)
        Me.RadioButton6.TabIndex = 1
        Me.RadioButton6.Text = "N/A"
        Me.RadioButton6.UseVisualStyleBackColor = True
        Me.RadioButton6.AutoSize = True
        '
        'RadioButton5
        '
        Me.RadioButton5.Location = New System.Drawing.Point(8, 20)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(37, 17)
        Me.RadioButton5.TabIndex = 0
        Me.RadioButton5.Text = "A"
        Me.RadioButton5.UseVisualStyleBackColor = True
        Me.RadioButton5.AutoSize = True
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.Label72)
        Me.GroupBox16.Controls.Add(Me.ComboBox61)
        Me.GroupBox16.Controls.Add(Me.Label74)
        Me.GroupBox16.Controls.Add(Me.ComboBox27)
        Me.GroupBox16.Controls.Add(Me.Label42)
        Me.GroupBox16.Controls.Add(Me.DateTimePicker24)
        Me.GroupBox16.Controls.Add(Me.Button30)
        Me.GroupBox16.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(620, 82)
        Me.GroupBox16.TabIndex = 0
        Me.GroupBox16.Text = "Armado"
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.Label75)
        Me.GroupBox15.Controls.Add(Me.ComboBox62)
        Me.GroupBox15.Controls.Add(Me.Label77)
        Me.GroupBox15.Controls.Add(Me.ComboBox28)
        Me.GroupBox15.Controls.Add(Me.Label78)
        Me.GroupBox15.Controls.Add(Me.DateTimePicker25)
        Me.GroupBox15.Controls.Add(Me.Button50)
        Me.GroupBox15.Location = New System.Drawing.Point(644, 8)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(620, 82)
        Me.GroupBox15.TabIndex = 1
        Me.GroupBox15.Text = "Soldadura"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(679, 97)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(124, 13)
        Me.Label33.TabIndex = 21
        Me.Label33.Text = "Circuito destino"
        '
        'ComboBox38
        '
        Me.ComboBox38.FormattingEnabled = True
        Me.ComboBox38.Location = New System.Drawing.Point(809, 94)
        Me.ComboBox38.Name = "ComboBox38"
        Me.ComboBox38.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox38.TabIndex = 22
        '
        'Column9
        '
        Me.Column9.HeaderText = "Fecha soldado"
        Me.Column9.Name = "Column9"
        '
        'Column10
        '
        Me.Column10.HeaderText = "id_union"
        Me.Column10.Name = "Column10"
        '
        'Column11
        '
        Me.Column11.HeaderText = "id armador 1"
        Me.Column11.Name = "Column11"
        '
        'Column12
        '
        Me.Column12.HeaderText = "id armador 2"
        Me.Column12.Name = "Column12"
        '
        'Column13
        '
        Me.Column13.HeaderText = "id soldador 1"
        Me.Column13.Name = "Column13"
        '
        'Column16
        '
        Me.Column16.HeaderText = "id soldador 2"
        Me.Column16.Name = "Column16"
        '
        'Column17
        '
        Me.Column17.HeaderText = "id repetición"
        Me.Column17.Name = "Column17"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(610, 114)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(124, 25)
        Me.Button4.TabIndex = 8
        Me.Button4.Text = "Desmarcar todo"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'TabPage10
        '
        Me.TabPage10.Controls.Add(Me.Label40)
        Me.TabPage10.Controls.Add(Me.Label47)
        Me.TabPage10.Controls.Add(Me.Label48)
        Me.TabPage10.Controls.Add(Me.RichTextBox1)
        Me.TabPage10.Controls.Add(Me.RichTextBox2)
        Me.TabPage10.Controls.Add(Me.RichTextBox3)
        Me.TabPage10.Controls.Add(Me.RichTextBox4)
        Me.TabPage10.Controls.Add(Me.RichTextBox5)
        Me.TabPage10.Controls.Add(Me.RichTextBox6)
        Me.TabPage10.Controls.Add(Me.RichTextBox7)
        Me.TabPage10.Controls.Add(Me.RichTextBox8)
        Me.TabPage10.Controls.Add(Me.RichTextBox9)
        Me.TabPage10.Controls.Add(Me.RichTextBox10)
        Me.TabPage10.Controls.Add(Me.RichTextBox11)
        Me.TabPage10.Controls.Add(Me.RichTextBox12)
        Me.TabPage10.Controls.Add(Me.Button7)
        Me.TabPage10.Controls.Add(Me.Panel6)
        Me.TabPage10.Controls.Add(Me.Panel7)
        Me.TabPage10.AutoScroll = True
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage10.Size = New System.Drawing.Size(1524, 829)
        Me.TabPage10.TabIndex = 7
        Me.TabPage10.Text = "Historial de ensayos"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Location = New System.Drawing.Point(558, 8)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(220, 45)
        Me.RichTextBox1.TabIndex = 3
        '
        'RichTextBox12
        '
        Me.RichTextBox12.Location = New System.Drawing.Point(244, 114)
        Me.RichTextBox12.Name = "RichTextBox12"
        Me.RichTextBox12.Size = New System.Drawing.Size(220, 45)
        Me.RichTextBox12.TabIndex = 14
        Me.RichTextBox12.Enabled = False
        '
        'RichTextBox11
        '
        Me.RichTextBox11.Location = New System.Drawing.Point(8, 114)
        Me.RichTextBox11.Name = "RichTextBox11"
        Me.RichTextBox11.Size = New System.Drawing.Size(220, 45)
        Me.RichTextBox11.TabIndex = 13
        '
        'RichTextBox10
        '
        Me.RichTextBox10.Location = New System.Drawing.Point(1188, 61)
        Me.RichTextBox10.Name = "RichTextBox10"
        Me.RichTextBox10.Size = New System.Drawing.Size(220, 45)
        Me.RichTextBox10.TabIndex = 12
        '
        'RichTextBox9
        '
        Me.RichTextBox9.Location = New System.Drawing.Point(952, 61)
        Me.RichTextBox9.Name = "RichTextBox9"
        Me.RichTextBox9.Size = New System.Drawing.Size(220, 45)
        Me.RichTextBox9.TabIndex = 11
        '
        'RichTextBox8
        '
        Me.RichTextBox8.Location = New System.Drawing.Point(716, 61)
        Me.RichTextBox8.Name = "RichTextBox8"
        Me.RichTextBox8.Size = New System.Drawing.Size(220, 45)
        Me.RichTextBox8.TabIndex = 10
        '
        'RichTextBox7
        '
        Me.RichTextBox7.Location = New System.Drawing.Point(480, 61)
        Me.RichTextBox7.Name = "RichTextBox7"
        Me.RichTextBox7.Size = New System.Drawing.Size(220, 45)
        Me.RichTextBox7.TabIndex = 9
        '
        'RichTextBox6
        '
        Me.RichTextBox6.Location = New System.Drawing.Point(244, 61)
        Me.RichTextBox6.Name = "RichTextBox6"
        Me.RichTextBox6.Size = New System.Drawing.Size(220, 45)
        Me.RichTextBox6.TabIndex = 8
        '
        'RichTextBox5
        '
        Me.RichTextBox5.Location = New System.Drawing.Point(8, 61)
        Me.RichTextBox5.Name = "RichTextBox5"
        Me.RichTextBox5.Size = New System.Drawing.Size(220, 45)
        Me.RichTextBox5.TabIndex = 7
        '
        'RichTextBox4
        '
        Me.RichTextBox4.Location = New System.Drawing.Point(1266, 8)
        Me.RichTextBox4.Name = "RichTextBox4"
        Me.RichTextBox4.Size = New System.Drawing.Size(220, 45)
        Me.RichTextBox4.TabIndex = 6
        '
        'RichTextBox3
        '
        Me.RichTextBox3.Location = New System.Drawing.Point(1030, 8)
        Me.RichTextBox3.Name = "RichTextBox3"
        Me.RichTextBox3.Size = New System.Drawing.Size(220, 45)
        Me.RichTextBox3.TabIndex = 5
        '
        'RichTextBox2
        '
        Me.RichTextBox2.Location = New System.Drawing.Point(794, 8)
        Me.RichTextBox2.Name = "RichTextBox2"
        Me.RichTextBox2.Size = New System.Drawing.Size(220, 45)
        Me.RichTextBox2.TabIndex = 4
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(8, 8)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(482, 13)
        Me.Label40.TabIndex = 0
        Me.Label40.Text = "Remesa e informe de cada ensayo de la unión (por orden de ensayo)"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(506, 8)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(10, 13)
        Me.Label47.TabIndex = 1
        Me.Label47.Text = ""
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(532, 8)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(10, 13)
        Me.Label48.TabIndex = 2
        Me.Label48.Text = ""
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(480, 114)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(60, 25)
        Me.Button7.TabIndex = 15
        Me.Button7.Text = ""
        Me.Button7.UseVisualStyleBackColor = True
        '
        'TabPage11
        '
        Me.TabPage11.Controls.Add(Me.GroupBox11)
        Me.TabPage11.Controls.Add(Me.GroupBox7)
        Me.TabPage11.AutoScroll = True
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage11.Size = New System.Drawing.Size(1488, 159)
        Me.TabPage11.TabIndex = 1
        Me.TabPage11.Text = "Informes"
        Me.TabPage11.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.ListBox1)
        Me.GroupBox7.Controls.Add(Me.Button15)
        Me.GroupBox7.Controls.Add(Me.Button29)
        Me.GroupBox7.Controls.Add(Me.Button32)
        Me.GroupBox7.Controls.Add(Me.Button38)
        Me.GroupBox7.Location = New System.Drawing.Point(924, 8)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(520, 141)
        Me.GroupBox7.TabIndex = 1
        Me.GroupBox7.Text = "PDF del informe"
        '
        'ListBox1
        '
        Me.ListBox1.Location = New System.Drawing.Point(8, 20)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(360, 80)
        Me.ListBox1.TabIndex = 0
        '
        'Button32
        '
        Me.Button32.Location = New System.Drawing.Point(119, 108)
        Me.Button32.Name = "Button32"
        Me.Button32.Size = New System.Drawing.Size(95, 25)
        Me.Button32.TabIndex = 3
        Me.Button32.Text = "Subir PDFs"
        Me.Button32.UseVisualStyleBackColor = True
        '
        'Button29
        '
        Me.Button29.Location = New System.Drawing.Point(8, 108)
        Me.Button29.Name = "Button29"
        Me.Button29.Size = New System.Drawing.Size(95, 25)
        Me.Button29.TabIndex = 2
        Me.Button29.Text = "Quitar PDF"
        Me.Button29.UseVisualStyleBackColor = True
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(384, 20)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(95, 25)
        Me.Button15.TabIndex = 1
        Me.Button15.Text = "Añadir PDF"
        Me.Button15.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = ""
        Me.OpenFileDialog1.Multiselect = True
        '
        'Button34
        '
        Me.Button34.Location = New System.Drawing.Point(1043, 8)
        Me.Button34.Name = "Button34"
        Me.Button34.Size = New System.Drawing.Size(168, 25)
        Me.Button34.TabIndex = 7
        Me.Button34.Text = "Ver todas las líneas"
        Me.Button34.UseVisualStyleBackColor = True
        '
        'RadioButton7
        '
        Me.RadioButton7.Location = New System.Drawing.Point(8, 20)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Size = New System.Drawing.Size(30, 17)
        Me.RadioButton7.TabIndex = 0
        Me.RadioButton7.Text = "FW"
        Me.RadioButton7.UseVisualStyleBackColor = True
        Me.RadioButton7.AutoSize = True
        '
        'RadioButton8
        '
        Me.RadioButton8.Location = New System.Drawing.Point(54, 20)
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton8.Size = New System.Drawing.Size(44, 17)
        Me.RadioButton8.TabIndex = 1
        Me.RadioButton8.Text = "WS"
        Me.RadioButton8.UseVisualStyleBackColor = True
        Me.RadioButton8.AutoSize = True
        '
        'RadioButton9
        '
        Me.RadioButton9.Location = New System.Drawing.Point(114, 20)
        Me.RadioButton9.Name = "RadioButton9"
        Me.RadioButton9.Size = New System.Drawing.Size(44, 17)
        Me.RadioButton9.TabIndex = 2
        Me.RadioButton9.Text = "GW"
        Me.RadioButton9.UseVisualStyleBackColor = True
        Me.RadioButton9.AutoSize = True
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.RadioButton7)
        Me.GroupBox10.Controls.Add(Me.RadioButton8)
        Me.GroupBox10.Controls.Add(Me.RadioButton9)
        Me.GroupBox10.Location = New System.Drawing.Point(170, 8)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(300, 45)
        Me.GroupBox10.TabIndex = 1
        Me.GroupBox10.Text = "Ubicación"
        '
        'CheckBox39
        '
        Me.CheckBox39.Location = New System.Drawing.Point(456, 127)
        Me.CheckBox39.Name = "CheckBox39"
        Me.CheckBox39.Size = New System.Drawing.Size(30, 17)
        Me.CheckBox39.TabIndex = 28
        Me.CheckBox39.Text = ""
        Me.CheckBox39.UseVisualStyleBackColor = True
        Me.CheckBox39.AutoSize = True
        Me.CheckBox39.Enabled = False
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(8, 130)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(102, 13)
        Me.Label66.TabIndex = 25
        Me.Label66.Text = "Subcircuito 2"
        '
        'ComboBox24
        '
        Me.ComboBox24.FormattingEnabled = True
        Me.ComboBox24.Location = New System.Drawing.Point(116, 127)
        Me.ComboBox24.Name = "ComboBox24"
        Me.ComboBox24.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox24.TabIndex = 26
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Location = New System.Drawing.Point(995, 97)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(102, 13)
        Me.Label87.TabIndex = 23
        Me.Label87.Text = "Subcircuito 1"
        '
        'ComboBox25
        '
        Me.ComboBox25.FormattingEnabled = True
        Me.ComboBox25.Location = New System.Drawing.Point(1103, 94)
        Me.ComboBox25.Name = "ComboBox25"
        Me.ComboBox25.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox25.TabIndex = 24
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.Label88)
        Me.GroupBox17.Controls.Add(Me.RichTextBox24)
        Me.GroupBox17.Controls.Add(Me.Label89)
        Me.GroupBox17.Controls.Add(Me.RichTextBox23)
        Me.GroupBox17.Controls.Add(Me.Label111)
        Me.GroupBox17.Controls.Add(Me.RichTextBox14)
        Me.GroupBox17.Controls.Add(Me.Label112)
        Me.GroupBox17.Controls.Add(Me.RichTextBox13)
        Me.GroupBox17.Controls.Add(Me.Label90)
        Me.GroupBox17.Controls.Add(Me.RichTextBox18)
        Me.GroupBox17.Controls.Add(Me.Label91)
        Me.GroupBox17.Controls.Add(Me.RichTextBox17)
        Me.GroupBox17.Controls.Add(Me.Label92)
        Me.GroupBox17.Controls.Add(Me.RichTextBox16)
        Me.GroupBox17.Controls.Add(Me.Label93)
        Me.GroupBox17.Controls.Add(Me.RichTextBox15)
        Me.GroupBox17.Location = New System.Drawing.Point(8, 98)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(1490, 126)
        Me.GroupBox17.TabIndex = 3
        Me.GroupBox17.Text = "Datos de la unión"
        '
        'RichTextBox13
        '
        Me.RichTextBox13.Location = New System.Drawing.Point(1047, 20)
        Me.RichTextBox13.Name = "RichTextBox13"
        Me.RichTextBox13.Size = New System.Drawing.Size(220, 45)
        Me.RichTextBox13.TabIndex = 7
        '
        'RichTextBox14
        '
        Me.RichTextBox14.Location = New System.Drawing.Point(703, 20)
        Me.RichTextBox14.Name = "RichTextBox14"
        Me.RichTextBox14.Size = New System.Drawing.Size(220, 45)
        Me.RichTextBox14.TabIndex = 5
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Location = New System.Drawing.Point(8, 23)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(51, 13)
        Me.Label88.TabIndex = 0
        Me.Label88.Text = "Armado"
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Location = New System.Drawing.Point(301, 23)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(95, 13)
        Me.Label89.TabIndex = 2
        Me.Label89.Text = "Fecha armado"
        '
        'RichTextBox23
        '
        Me.RichTextBox23.Location = New System.Drawing.Point(402, 20)
        Me.RichTextBox23.Name = "RichTextBox23"
        Me.RichTextBox23.Size = New System.Drawing.Size(220, 45)
        Me.RichTextBox23.TabIndex = 3
        '
        'RichTextBox24
        '
        Me.RichTextBox24.Location = New System.Drawing.Point(65, 20)
        Me.RichTextBox24.Name = "RichTextBox24"
        Me.RichTextBox24.Size = New System.Drawing.Size(220, 45)
        Me.RichTextBox24.TabIndex = 1
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.Location = New System.Drawing.Point(638, 23)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(59, 13)
        Me.Label111.TabIndex = 4
        Me.Label111.Text = "Soldado"
        '
        'Label112
        '
        Me.Label112.AutoSize = True
        Me.Label112.Location = New System.Drawing.Point(939, 23)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(102, 13)
        Me.Label112.TabIndex = 6
        Me.Label112.Text = "Fecha soldado"
        '
        'RichTextBox15
        '
        Me.RichTextBox15.Location = New System.Drawing.Point(1018, 73)
        Me.RichTextBox15.Name = "RichTextBox15"
        Me.RichTextBox15.Size = New System.Drawing.Size(220, 45)
        Me.RichTextBox15.TabIndex = 15
        '
        'RichTextBox16
        '
        Me.RichTextBox16.Location = New System.Drawing.Point(747, 73)
        Me.RichTextBox16.Name = "RichTextBox16"
        Me.RichTextBox16.Size = New System.Drawing.Size(220, 45)
        Me.RichTextBox16.TabIndex = 13
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.Location = New System.Drawing.Point(8, 76)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(66, 13)
        Me.Label90.TabIndex = 8
        Me.Label90.Text = "Colada 1"
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Location = New System.Drawing.Point(316, 76)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(66, 13)
        Me.Label91.TabIndex = 10
        Me.Label91.Text = "Colada 2"
        '
        'RichTextBox17
        '
        Me.RichTextBox17.Location = New System.Drawing.Point(388, 73)
        Me.RichTextBox17.Name = "RichTextBox17"
        Me.RichTextBox17.Size = New System.Drawing.Size(220, 45)
        Me.RichTextBox17.TabIndex = 11
        '
        'RichTextBox18
        '
        Me.RichTextBox18.Location = New System.Drawing.Point(80, 73)
        Me.RichTextBox18.Name = "RichTextBox18"
        Me.RichTextBox18.Size = New System.Drawing.Size(220, 45)
        Me.RichTextBox18.TabIndex = 9
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Location = New System.Drawing.Point(624, 76)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(117, 13)
        Me.Label92.TabIndex = 12
        Me.Label92.Text = "Material aporte"
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Location = New System.Drawing.Point(983, 76)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(29, 13)
        Me.Label93.TabIndex = 14
        Me.Label93.Text = "WPS"
        '
        'Panel5
        '
        Me.Panel5.AutoScroll = True
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Location = New System.Drawing.Point(8, 551)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(1490, 380)
        Me.Panel5.TabIndex = 6
        '
        'Button35
        '
        Me.Button35.Location = New System.Drawing.Point(456, 114)
        Me.Button35.Name = "Button35"
        Me.Button35.Size = New System.Drawing.Size(138, 25)
        Me.Button35.TabIndex = 7
        Me.Button35.Text = "Desmarcar a mano"
        Me.Button35.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.Location = New System.Drawing.Point(556, 114)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(60, 25)
        Me.Panel6.TabIndex = 16
        '
        'Panel7
        '
        Me.Panel7.Location = New System.Drawing.Point(632, 114)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(60, 25)
        Me.Panel7.TabIndex = 17
        '
        'GroupBox19
        '
        Me.GroupBox19.Controls.Add(Me.RB_isometrico)
        Me.GroupBox19.Controls.Add(Me.RB_circuito)
        Me.GroupBox19.Controls.Add(Me.RB_asunto)
        Me.GroupBox19.Controls.Add(Me.RB_Obra)
        Me.GroupBox19.Controls.Add(Me.RB_general)
        Me.GroupBox19.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(560, 45)
        Me.GroupBox19.TabIndex = 0
        Me.GroupBox19.Text = "Resumen"
        '
        'RB_general
        '
        Me.RB_general.Location = New System.Drawing.Point(395, 20)
        Me.RB_general.Name = "RB_general"
        Me.RB_general.Size = New System.Drawing.Size(81, 17)
        Me.RB_general.TabIndex = 4
        Me.RB_general.Text = "General"
        Me.RB_general.UseVisualStyleBackColor = True
        Me.RB_general.AutoSize = True
        '
        'Button37
        '
        Me.Button37.Location = New System.Drawing.Point(728, 319)
        Me.Button37.Name = "Button37"
        Me.Button37.Size = New System.Drawing.Size(60, 25)
        Me.Button37.TabIndex = 18
        Me.Button37.Text = ""
        Me.Button37.UseVisualStyleBackColor = True
        Me.Button37.Enabled = False
        '
        'Button36
        '
        Me.Button36.Location = New System.Drawing.Point(652, 319)
        Me.Button36.Name = "Button36"
        Me.Button36.Size = New System.Drawing.Size(60, 25)
        Me.Button36.TabIndex = 17
        Me.Button36.Text = ""
        Me.Button36.UseVisualStyleBackColor = True
        Me.Button36.Enabled = False
        '
        'Panel8
        '
        Me.Panel8.Location = New System.Drawing.Point(1004, 319)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(60, 25)
        Me.Panel8.TabIndex = 24
        '
        'Label113
        '
        Me.Label113.AutoSize = True
        Me.Label113.Location = New System.Drawing.Point(926, 319)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(10, 13)
        Me.Label113.TabIndex = 21
        Me.Label113.Text = ""
        '
        'CheckBox5
        '
        Me.CheckBox5.Location = New System.Drawing.Point(880, 319)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(30, 17)
        Me.CheckBox5.TabIndex = 20
        Me.CheckBox5.Text = ""
        Me.CheckBox5.UseVisualStyleBackColor = True
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Enabled = False
        '
        'Label98
        '
        Me.Label98.AutoSize = True
        Me.Label98.Location = New System.Drawing.Point(978, 319)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(10, 13)
        Me.Label98.TabIndex = 23
        Me.Label98.Text = ""
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.Location = New System.Drawing.Point(952, 319)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(10, 13)
        Me.Label96.TabIndex = 22
        Me.Label96.Text = ""
        '
        'MonthCalendar2
        '
        Me.MonthCalendar2.Location = New System.Drawing.Point(1046, 528)
        Me.MonthCalendar2.Name = "MonthCalendar2"
        Me.MonthCalendar2.Size = New System.Drawing.Size(230, 165)
        Me.MonthCalendar2.TabIndex = 31
        Me.MonthCalendar2.Enabled = False
        '
        'MonthCalendar1
        '
        Me.MonthCalendar1.Location = New System.Drawing.Point(800, 528)
        Me.MonthCalendar1.Name = "MonthCalendar1"
        Me.MonthCalendar1.Size = New System.Drawing.Size(230, 165)
        Me.MonthCalendar1.TabIndex = 30
        Me.MonthCalendar1.Enabled = False
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.RadioButton14)
        Me.GroupBox9.Controls.Add(Me.RadioButton15)
        Me.GroupBox9.Location = New System.Drawing.Point(8, 266)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(500, 45)
        Me.GroupBox9.TabIndex = 4
        Me.GroupBox9.Text = ""
        '
        'RadioButton14
        '
        Me.RadioButton14.Location = New System.Drawing.Point(8, 20)
        Me.RadioButton14.Name = "RadioButton14"
        Me.RadioButton14.Size = New System.Drawing.Size(30, 17)
        Me.RadioButton14.TabIndex = 0
        Me.RadioButton14.Text = ""
        Me.RadioButton14.UseVisualStyleBackColor = True
        Me.RadioButton14.AutoSize = True
        Me.RadioButton14.Enabled = False
        '
        'RadioButton15
        '
        Me.RadioButton15.Location = New System.Drawing.Point(54, 20)
        Me.RadioButton15.Name = "RadioButton15"
        Me.RadioButton15.Size = New System.Drawing.Size(30, 17)
        Me.RadioButton15.TabIndex = 1
        Me.RadioButton15.Text = ""
        Me.RadioButton15.UseVisualStyleBackColor = True
        Me.RadioButton15.AutoSize = True
        Me.RadioButton15.Enabled = False
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.RadioButton10)
        Me.Panel9.Location = New System.Drawing.Point(524, 266)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(260, 33)
        Me.Panel9.TabIndex = 5
        '
        'RadioButton10
        '
        Me.RadioButton10.Location = New System.Drawing.Point(8, 8)
        Me.RadioButton10.Name = "RadioButton10"
        Me.RadioButton10.Size = New System.Drawing.Size(30, 17)
        Me.RadioButton10.TabIndex = 0
        Me.RadioButton10.Text = ""
        Me.RadioButton10.UseVisualStyleBackColor = True
        Me.RadioButton10.AutoSize = True
        Me.RadioButton10.Enabled = False
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.RadioButton16)
        Me.Panel10.Controls.Add(Me.RadioButton17)
        Me.Panel10.Controls.Add(Me.RadioButton12)
        Me.Panel10.Controls.Add(Me.RadioButton13)
        Me.Panel10.Location = New System.Drawing.Point(800, 266)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(260, 33)
        Me.Panel10.TabIndex = 6
        '
        'RadioButton16
        '
        Me.RadioButton16.Location = New System.Drawing.Point(8, 8)
        Me.RadioButton16.Name = "RadioButton16"
        Me.RadioButton16.Size = New System.Drawing.Size(30, 17)
        Me.RadioButton16.TabIndex = 0
        Me.RadioButton16.Text = ""
        Me.RadioButton16.UseVisualStyleBackColor = True
        Me.RadioButton16.AutoSize = True
        Me.RadioButton16.Enabled = False
        '
        'RadioButton17
        '
        Me.RadioButton17.Location = New System.Drawing.Point(54, 8)
        Me.RadioButton17.Name = "RadioButton17"
        Me.RadioButton17.Size = New System.Drawing.Size(30, 17)
        Me.RadioButton17.TabIndex = 1
        Me.RadioButton17.Text = ""
        Me.RadioButton17.UseVisualStyleBackColor = True
        Me.RadioButton17.AutoSize = True
        Me.RadioButton17.Enabled = False
        '
        'RadioButton12
        '
        Me.RadioButton12.Location = New System.Drawing.Point(100, 8)
        Me.RadioButton12.Name = "RadioButton12"
        Me.RadioButton12.Size = New System.Drawing.Size(30, 17)
        Me.RadioButton12.TabIndex = 2
        Me.RadioButton12.Text = ""
        Me.RadioButton12.UseVisualStyleBackColor = True
        Me.RadioButton12.AutoSize = True
        Me.RadioButton12.Enabled = False
        '
        'RadioButton13
        '
        Me.RadioButton13.Location = New System.Drawing.Point(146, 8)
        Me.RadioButton13.Name = "RadioButton13"
        Me.RadioButton13.Size = New System.Drawing.Size(30, 17)
        Me.RadioButton13.TabIndex = 3
        Me.RadioButton13.Text = ""
        Me.RadioButton13.UseVisualStyleBackColor = True
        Me.RadioButton13.AutoSize = True
        Me.RadioButton13.Enabled = False
        '
        'DataGridView4
        '
        Me.DataGridView4.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column3, Me.Column4, Me.Column5, Me.Column6, Me.Column7})
        Me.DataGridView4.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView4.Location = New System.Drawing.Point(8, 360)
        Me.DataGridView4.Name = "DataGridView4"
        Me.DataGridView4.Size = New System.Drawing.Size(500, 160)
        Me.DataGridView4.TabIndex = 25
        Me.DataGridView4.Enabled = False
        '
        'DataGridView2
        '
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Location = New System.Drawing.Point(985, 8)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.Size = New System.Drawing.Size(450, 250)
        Me.DataGridView2.TabIndex = 3
        '
        'Chart2
        '
        Me.Chart2.Location = New System.Drawing.Point(384, 701)
        Me.Chart2.Name = "Chart2"
        Me.Chart2.Size = New System.Drawing.Size(360, 220)
        Me.Chart2.TabIndex = 33
        Me.Chart2.Enabled = False
        '
        'Chart1
        '
        Me.Chart1.Location = New System.Drawing.Point(8, 701)
        Me.Chart1.Name = "Chart1"
        Me.Chart1.Size = New System.Drawing.Size(360, 220)
        Me.Chart1.TabIndex = 32
        Me.Chart1.Enabled = False
        '
        'DataGridView6
        '
        Me.DataGridView6.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView6.Location = New System.Drawing.Point(900, 360)
        Me.DataGridView6.Name = "DataGridView6"
        Me.DataGridView6.Size = New System.Drawing.Size(360, 160)
        Me.DataGridView6.TabIndex = 27
        Me.DataGridView6.Enabled = False
        '
        'DataGridView5
        '
        Me.DataGridView5.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView5.Location = New System.Drawing.Point(524, 360)
        Me.DataGridView5.Name = "DataGridView5"
        Me.DataGridView5.Size = New System.Drawing.Size(360, 160)
        Me.DataGridView5.TabIndex = 26
        Me.DataGridView5.Enabled = False
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(691, 81)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(110, 13)
        Me.Label39.TabIndex = 25
        Me.Label39.Text = "Suma diámetros"
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(807, 78)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(110, 20)
        Me.TextBox8.TabIndex = 26
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(933, 81)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(132, 13)
        Me.Label43.TabIndex = 27
        Me.Label43.Text = "Suma pulg. equiv."
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(1071, 78)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(110, 20)
        Me.TextBox9.TabIndex = 28
        '
        'Panel11
        '
        Me.Panel11.Controls.Add(Me.RadioButton18)
        Me.Panel11.Controls.Add(Me.RadioButton27)
        Me.Panel11.Location = New System.Drawing.Point(1076, 266)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(260, 33)
        Me.Panel11.TabIndex = 7
        '
        'RadioButton18
        '
        Me.RadioButton18.Location = New System.Drawing.Point(8, 8)
        Me.RadioButton18.Name = "RadioButton18"
        Me.RadioButton18.Size = New System.Drawing.Size(30, 17)
        Me.RadioButton18.TabIndex = 0
        Me.RadioButton18.Text = ""
        Me.RadioButton18.UseVisualStyleBackColor = True
        Me.RadioButton18.AutoSize = True
        Me.RadioButton18.Enabled = False
        '
        'RadioButton27
        '
        Me.RadioButton27.Location = New System.Drawing.Point(54, 8)
        Me.RadioButton27.Name = "RadioButton27"
        Me.RadioButton27.Size = New System.Drawing.Size(30, 17)
        Me.RadioButton27.TabIndex = 1
        Me.RadioButton27.Text = ""
        Me.RadioButton27.UseVisualStyleBackColor = True
        Me.RadioButton27.AutoSize = True
        Me.RadioButton27.Enabled = False
        '
        'Panel12
        '
        Me.Panel12.Controls.Add(Me.RadioButton28)
        Me.Panel12.Controls.Add(Me.RadioButton29)
        Me.Panel12.Location = New System.Drawing.Point(8, 319)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(260, 33)
        Me.Panel12.TabIndex = 8
        '
        'RadioButton28
        '
        Me.RadioButton28.Location = New System.Drawing.Point(8, 8)
        Me.RadioButton28.Name = "RadioButton28"
        Me.RadioButton28.Size = New System.Drawing.Size(30, 17)
        Me.RadioButton28.TabIndex = 0
        Me.RadioButton28.Text = ""
        Me.RadioButton28.UseVisualStyleBackColor = True
        Me.RadioButton28.AutoSize = True
        Me.RadioButton28.Enabled = False
        '
        'RadioButton29
        '
        Me.RadioButton29.Location = New System.Drawing.Point(54, 8)
        Me.RadioButton29.Name = "RadioButton29"
        Me.RadioButton29.Size = New System.Drawing.Size(30, 17)
        Me.RadioButton29.TabIndex = 1
        Me.RadioButton29.Text = ""
        Me.RadioButton29.UseVisualStyleBackColor = True
        Me.RadioButton29.AutoSize = True
        Me.RadioButton29.Enabled = False
        '
        'RB_Obra
        '
        Me.RB_Obra.Location = New System.Drawing.Point(320, 20)
        Me.RB_Obra.Name = "RB_Obra"
        Me.RB_Obra.Size = New System.Drawing.Size(59, 17)
        Me.RB_Obra.TabIndex = 3
        Me.RB_Obra.Text = "Obra"
        Me.RB_Obra.UseVisualStyleBackColor = True
        Me.RB_Obra.AutoSize = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(309, 279)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(131, 25)
        Me.Button2.TabIndex = 4
        Me.Button2.Text = "Recargar listas"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button38
        '
        Me.Button38.Location = New System.Drawing.Point(230, 108)
        Me.Button38.Name = "Button38"
        Me.Button38.Size = New System.Drawing.Size(109, 25)
        Me.Button38.TabIndex = 4
        Me.Button38.Text = "Subir un PDF"
        Me.Button38.UseVisualStyleBackColor = True
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(8, 23)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(44, 13)
        Me.Label76.TabIndex = 0
        Me.Label76.Text = "Spool"
        '
        'DateTimePicker10
        '
        Me.DateTimePicker10.Location = New System.Drawing.Point(699, 81)
        Me.DateTimePicker10.Name = "DateTimePicker10"
        Me.DateTimePicker10.Size = New System.Drawing.Size(220, 20)
        Me.DateTimePicker10.TabIndex = 30
        Me.DateTimePicker10.Enabled = False
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(531, 23)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(88, 13)
        Me.Label82.TabIndex = 4
        Me.Label82.Text = "Fecha spool"
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(244, 23)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(95, 13)
        Me.Label81.TabIndex = 2
        Me.Label81.Text = "Trameado por"
        '
        'ComboBox42
        '
        Me.ComboBox42.FormattingEnabled = True
        Me.ComboBox42.Location = New System.Drawing.Point(345, 20)
        Me.ComboBox42.Name = "ComboBox42"
        Me.ComboBox42.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox42.TabIndex = 3
        '
        'DateTimePicker8
        '
        Me.DateTimePicker8.Location = New System.Drawing.Point(625, 20)
        Me.DateTimePicker8.Name = "DateTimePicker8"
        Me.DateTimePicker8.Size = New System.Drawing.Size(220, 20)
        Me.DateTimePicker8.TabIndex = 5
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(861, 23)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(88, 13)
        Me.Label80.TabIndex = 6
        Me.Label80.Text = "Responsable"
        '
        'TextBox10
        '
        Me.TextBox10.Location = New System.Drawing.Point(909, 53)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(110, 20)
        Me.TextBox10.TabIndex = 20
        '
        'TextBox12
        '
        Me.TextBox12.Location = New System.Drawing.Point(293, 53)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(110, 20)
        Me.TextBox12.TabIndex = 14
        '
        'Label115
        '
        Me.Label115.AutoSize = True
        Me.Label115.Location = New System.Drawing.Point(221, 84)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(110, 13)
        Me.Label115.TabIndex = 27
        Me.Label115.Text = "Última soldada"
        '
        'DateTimePicker11
        '
        Me.DateTimePicker11.Location = New System.Drawing.Point(463, 81)
        Me.DateTimePicker11.Name = "DateTimePicker11"
        Me.DateTimePicker11.Size = New System.Drawing.Size(220, 20)
        Me.DateTimePicker11.TabIndex = 29
        Me.DateTimePicker11.Enabled = False
        '
        'Label114
        '
        Me.Label114.AutoSize = True
        Me.Label114.Location = New System.Drawing.Point(1259, 23)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(59, 13)
        Me.Label114.TabIndex = 9
        Me.Label114.Text = "Uniones"
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.Location = New System.Drawing.Point(8, 56)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(59, 13)
        Me.Label95.TabIndex = 11
        Me.Label95.Text = "Armadas"
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(199, 56)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(88, 13)
        Me.Label83.TabIndex = 13
        Me.Label83.Text = "Pend. armar"
        '
        'TextBox41
        '
        Me.TextBox41.Location = New System.Drawing.Point(337, 81)
        Me.TextBox41.Name = "TextBox41"
        Me.TextBox41.Size = New System.Drawing.Size(110, 20)
        Me.TextBox41.TabIndex = 28
        '
        'TextBox40
        '
        Me.TextBox40.Location = New System.Drawing.Point(1348, 53)
        Me.TextBox40.Name = "TextBox40"
        Me.TextBox40.Size = New System.Drawing.Size(110, 20)
        Me.TextBox40.TabIndex = 24
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(419, 56)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(59, 13)
        Me.Label84.TabIndex = 15
        Me.Label84.Text = "Uniones"
        '
        'TextBox27
        '
        Me.TextBox27.Location = New System.Drawing.Point(95, 81)
        Me.TextBox27.Name = "TextBox27"
        Me.TextBox27.Size = New System.Drawing.Size(110, 20)
        Me.TextBox27.TabIndex = 26
        '
        'TextBox26
        '
        Me.TextBox26.Location = New System.Drawing.Point(1114, 53)
        Me.TextBox26.Name = "TextBox26"
        Me.TextBox26.Size = New System.Drawing.Size(110, 20)
        Me.TextBox26.TabIndex = 22
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Location = New System.Drawing.Point(610, 56)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(66, 13)
        Me.Label94.TabIndex = 17
        Me.Label94.Text = "Soldadas"
        '
        'Label118
        '
        Me.Label118.AutoSize = True
        Me.Label118.Location = New System.Drawing.Point(808, 56)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(95, 13)
        Me.Label118.TabIndex = 19
        Me.Label118.Text = "Pend. soldar"
        '
        'ComboBox43
        '
        Me.ComboBox43.FormattingEnabled = True
        Me.ComboBox43.Location = New System.Drawing.Point(955, 20)
        Me.ComboBox43.Name = "ComboBox43"
        Me.ComboBox43.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox43.TabIndex = 7
        '
        'TextBox15
        '
        Me.TextBox15.Location = New System.Drawing.Point(484, 53)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Size = New System.Drawing.Size(110, 20)
        Me.TextBox15.TabIndex = 16
        '
        'TextBox21
        '
        Me.TextBox21.Location = New System.Drawing.Point(1324, 20)
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Size = New System.Drawing.Size(110, 20)
        Me.TextBox21.TabIndex = 10
        '
        'Label117
        '
        Me.Label117.AutoSize = True
        Me.Label117.Location = New System.Drawing.Point(1035, 56)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(73, 13)
        Me.Label117.TabIndex = 21
        Me.Label117.Text = "1ª armada"
        '
        'TextBox13
        '
        Me.TextBox13.Location = New System.Drawing.Point(682, 53)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(110, 20)
        Me.TextBox13.TabIndex = 18
        '
        'TextBox14
        '
        Me.TextBox14.Location = New System.Drawing.Point(73, 53)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(110, 20)
        Me.TextBox14.TabIndex = 12
        '
        'Label116
        '
        Me.Label116.AutoSize = True
        Me.Label116.Location = New System.Drawing.Point(1240, 56)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(102, 13)
        Me.Label116.TabIndex = 23
        Me.Label116.Text = "Última armada"
        '
        'Label173
        '
        Me.Label173.AutoSize = True
        Me.Label173.Location = New System.Drawing.Point(8, 84)
        Me.Label173.Name = "Label173"
        Me.Label173.Size = New System.Drawing.Size(81, 13)
        Me.Label173.TabIndex = 25
        Me.Label173.Text = "1ª soldada"
        '
        'TextBox47
        '
        Me.TextBox47.Location = New System.Drawing.Point(544, 957)
        Me.TextBox47.Name = "TextBox47"
        Me.TextBox47.Size = New System.Drawing.Size(110, 20)
        Me.TextBox47.TabIndex = 66
        Me.TextBox47.Enabled = False
        '
        'TextBox48
        '
        Me.TextBox48.Location = New System.Drawing.Point(686, 957)
        Me.TextBox48.Name = "TextBox48"
        Me.TextBox48.Size = New System.Drawing.Size(110, 20)
        Me.TextBox48.TabIndex = 68
        Me.TextBox48.Enabled = False
        '
        'TextBox35
        '
        Me.TextBox35.Location = New System.Drawing.Point(854, 929)
        Me.TextBox35.Name = "TextBox35"
        Me.TextBox35.Size = New System.Drawing.Size(110, 20)
        Me.TextBox35.TabIndex = 53
        Me.TextBox35.Enabled = False
        '
        'Label166
        '
        Me.Label166.AutoSize = True
        Me.Label166.Location = New System.Drawing.Point(1106, 932)
        Me.Label166.Name = "Label166"
        Me.Label166.Size = New System.Drawing.Size(10, 13)
        Me.Label166.TabIndex = 55
        Me.Label166.Text = ""
        '
        'TextBox36
        '
        Me.TextBox36.Location = New System.Drawing.Point(980, 929)
        Me.TextBox36.Name = "TextBox36"
        Me.TextBox36.Size = New System.Drawing.Size(110, 20)
        Me.TextBox36.TabIndex = 54
        Me.TextBox36.Enabled = False
        '
        'TextBox37
        '
        Me.TextBox37.Location = New System.Drawing.Point(1122, 929)
        Me.TextBox37.Name = "TextBox37"
        Me.TextBox37.Size = New System.Drawing.Size(110, 20)
        Me.TextBox37.TabIndex = 56
        Me.TextBox37.Enabled = False
        '
        'Label167
        '
        Me.Label167.AutoSize = True
        Me.Label167.Location = New System.Drawing.Point(1374, 932)
        Me.Label167.Name = "Label167"
        Me.Label167.Size = New System.Drawing.Size(10, 13)
        Me.Label167.TabIndex = 58
        Me.Label167.Text = ""
        '
        'TextBox38
        '
        Me.TextBox38.Location = New System.Drawing.Point(1248, 929)
        Me.TextBox38.Name = "TextBox38"
        Me.TextBox38.Size = New System.Drawing.Size(110, 20)
        Me.TextBox38.TabIndex = 57
        Me.TextBox38.Enabled = False
        '
        'TextBox39
        '
        Me.TextBox39.Location = New System.Drawing.Point(1390, 929)
        Me.TextBox39.Name = "TextBox39"
        Me.TextBox39.Size = New System.Drawing.Size(110, 20)
        Me.TextBox39.TabIndex = 59
        Me.TextBox39.Enabled = False
        '
        'Label168
        '
        Me.Label168.AutoSize = True
        Me.Label168.Location = New System.Drawing.Point(134, 960)
        Me.Label168.Name = "Label168"
        Me.Label168.Size = New System.Drawing.Size(10, 13)
        Me.Label168.TabIndex = 61
        Me.Label168.Text = ""
        '
        'TextBox43
        '
        Me.TextBox43.Location = New System.Drawing.Point(8, 957)
        Me.TextBox43.Name = "TextBox43"
        Me.TextBox43.Size = New System.Drawing.Size(110, 20)
        Me.TextBox43.TabIndex = 60
        Me.TextBox43.Enabled = False
        '
        'TextBox44
        '
        Me.TextBox44.Location = New System.Drawing.Point(150, 957)
        Me.TextBox44.Name = "TextBox44"
        Me.TextBox44.Size = New System.Drawing.Size(110, 20)
        Me.TextBox44.TabIndex = 62
        Me.TextBox44.Enabled = False
        '
        'Label169
        '
        Me.Label169.AutoSize = True
        Me.Label169.Location = New System.Drawing.Point(402, 960)
        Me.Label169.Name = "Label169"
        Me.Label169.Size = New System.Drawing.Size(10, 13)
        Me.Label169.TabIndex = 64
        Me.Label169.Text = ""
        '
        'Label170
        '
        Me.Label170.AutoSize = True
        Me.Label170.Location = New System.Drawing.Point(670, 960)
        Me.Label170.Name = "Label170"
        Me.Label170.Size = New System.Drawing.Size(10, 13)
        Me.Label170.TabIndex = 67
        Me.Label170.Text = ""
        '
        'Label171
        '
        Me.Label171.AutoSize = True
        Me.Label171.Location = New System.Drawing.Point(812, 957)
        Me.Label171.Name = "Label171"
        Me.Label171.Size = New System.Drawing.Size(10, 13)
        Me.Label171.TabIndex = 69
        Me.Label171.Text = ""
        '
        'TextBox45
        '
        Me.TextBox45.Location = New System.Drawing.Point(276, 957)
        Me.TextBox45.Name = "TextBox45"
        Me.TextBox45.Size = New System.Drawing.Size(110, 20)
        Me.TextBox45.TabIndex = 63
        Me.TextBox45.Enabled = False
        '
        'TextBox46
        '
        Me.TextBox46.Location = New System.Drawing.Point(418, 957)
        Me.TextBox46.Name = "TextBox46"
        Me.TextBox46.Size = New System.Drawing.Size(110, 20)
        Me.TextBox46.TabIndex = 65
        Me.TextBox46.Enabled = False
        '
        'Label172
        '
        Me.Label172.AutoSize = True
        Me.Label172.Location = New System.Drawing.Point(838, 957)
        Me.Label172.Name = "Label172"
        Me.Label172.Size = New System.Drawing.Size(10, 13)
        Me.Label172.TabIndex = 70
        Me.Label172.Text = ""
        '
        'DataGridView8
        '
        Me.DataGridView8.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6})
        Me.DataGridView8.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView8.Location = New System.Drawing.Point(404, 528)
        Me.DataGridView8.Name = "DataGridView8"
        Me.DataGridView8.Size = New System.Drawing.Size(380, 160)
        Me.DataGridView8.TabIndex = 29
        Me.DataGridView8.Enabled = False
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        '
        'TextBox34
        '
        Me.TextBox34.Location = New System.Drawing.Point(686, 929)
        Me.TextBox34.Name = "TextBox34"
        Me.TextBox34.Size = New System.Drawing.Size(110, 20)
        Me.TextBox34.TabIndex = 50
        Me.TextBox34.Enabled = False
        '
        'Label160
        '
        Me.Label160.AutoSize = True
        Me.Label160.Location = New System.Drawing.Point(838, 932)
        Me.Label160.Name = "Label160"
        Me.Label160.Size = New System.Drawing.Size(10, 13)
        Me.Label160.TabIndex = 52
        Me.Label160.Text = ""
        '
        'TextBox22
        '
        Me.TextBox22.Location = New System.Drawing.Point(776, 701)
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.Size = New System.Drawing.Size(110, 20)
        Me.TextBox22.TabIndex = 35
        Me.TextBox22.Enabled = False
        '
        'TextBox23
        '
        Me.TextBox23.Location = New System.Drawing.Point(902, 701)
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.Size = New System.Drawing.Size(110, 20)
        Me.TextBox23.TabIndex = 36
        Me.TextBox23.Enabled = False
        '
        'Label119
        '
        Me.Label119.AutoSize = True
        Me.Label119.Location = New System.Drawing.Point(760, 704)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(10, 13)
        Me.Label119.TabIndex = 34
        Me.Label119.Text = ""
        '
        'TextBox24
        '
        Me.TextBox24.Location = New System.Drawing.Point(1044, 701)
        Me.TextBox24.Name = "TextBox24"
        Me.TextBox24.Size = New System.Drawing.Size(110, 20)
        Me.TextBox24.TabIndex = 38
        Me.TextBox24.Enabled = False
        '
        'TextBox25
        '
        Me.TextBox25.Location = New System.Drawing.Point(1170, 701)
        Me.TextBox25.Name = "TextBox25"
        Me.TextBox25.Size = New System.Drawing.Size(110, 20)
        Me.TextBox25.TabIndex = 39
        Me.TextBox25.Enabled = False
        '
        'Label123
        '
        Me.Label123.AutoSize = True
        Me.Label123.Location = New System.Drawing.Point(1028, 704)
        Me.Label123.Name = "Label123"
        Me.Label123.Size = New System.Drawing.Size(10, 13)
        Me.Label123.TabIndex = 37
        Me.Label123.Text = ""
        '
        'TextBox28
        '
        Me.TextBox28.Location = New System.Drawing.Point(1312, 701)
        Me.TextBox28.Name = "TextBox28"
        Me.TextBox28.Size = New System.Drawing.Size(110, 20)
        Me.TextBox28.TabIndex = 41
        Me.TextBox28.Enabled = False
        '
        'TextBox29
        '
        Me.TextBox29.Location = New System.Drawing.Point(8, 929)
        Me.TextBox29.Name = "TextBox29"
        Me.TextBox29.Size = New System.Drawing.Size(110, 20)
        Me.TextBox29.TabIndex = 42
        Me.TextBox29.Enabled = False
        '
        'Label124
        '
        Me.Label124.AutoSize = True
        Me.Label124.Location = New System.Drawing.Point(1296, 704)
        Me.Label124.Name = "Label124"
        Me.Label124.Size = New System.Drawing.Size(10, 13)
        Me.Label124.TabIndex = 40
        Me.Label124.Text = ""
        '
        'Label154
        '
        Me.Label154.AutoSize = True
        Me.Label154.Location = New System.Drawing.Point(134, 932)
        Me.Label154.Name = "Label154"
        Me.Label154.Size = New System.Drawing.Size(10, 13)
        Me.Label154.TabIndex = 43
        Me.Label154.Text = ""
        '
        'Label155
        '
        Me.Label155.AutoSize = True
        Me.Label155.Location = New System.Drawing.Point(402, 932)
        Me.Label155.Name = "Label155"
        Me.Label155.Size = New System.Drawing.Size(10, 13)
        Me.Label155.TabIndex = 46
        Me.Label155.Text = ""
        '
        'TextBox30
        '
        Me.TextBox30.Location = New System.Drawing.Point(150, 929)
        Me.TextBox30.Name = "TextBox30"
        Me.TextBox30.Size = New System.Drawing.Size(110, 20)
        Me.TextBox30.TabIndex = 44
        Me.TextBox30.Enabled = False
        '
        'TextBox31
        '
        Me.TextBox31.Location = New System.Drawing.Point(276, 929)
        Me.TextBox31.Name = "TextBox31"
        Me.TextBox31.Size = New System.Drawing.Size(110, 20)
        Me.TextBox31.TabIndex = 45
        Me.TextBox31.Enabled = False
        '
        'Label156
        '
        Me.Label156.AutoSize = True
        Me.Label156.Location = New System.Drawing.Point(670, 932)
        Me.Label156.Name = "Label156"
        Me.Label156.Size = New System.Drawing.Size(10, 13)
        Me.Label156.TabIndex = 49
        Me.Label156.Text = ""
        '
        'TextBox32
        '
        Me.TextBox32.Location = New System.Drawing.Point(418, 929)
        Me.TextBox32.Name = "TextBox32"
        Me.TextBox32.Size = New System.Drawing.Size(110, 20)
        Me.TextBox32.TabIndex = 47
        Me.TextBox32.Enabled = False
        '
        'TextBox33
        '
        Me.TextBox33.Location = New System.Drawing.Point(544, 929)
        Me.TextBox33.Name = "TextBox33"
        Me.TextBox33.Size = New System.Drawing.Size(110, 20)
        Me.TextBox33.TabIndex = 48
        Me.TextBox33.Enabled = False
        '
        'Label157
        '
        Me.Label157.AutoSize = True
        Me.Label157.Location = New System.Drawing.Point(812, 929)
        Me.Label157.Name = "Label157"
        Me.Label157.Size = New System.Drawing.Size(10, 13)
        Me.Label157.TabIndex = 51
        Me.Label157.Text = ""
        '
        'DataGridView7
        '
        Me.DataGridView7.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3})
        Me.DataGridView7.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView7.Location = New System.Drawing.Point(8, 528)
        Me.DataGridView7.Name = "DataGridView7"
        Me.DataGridView7.Size = New System.Drawing.Size(380, 160)
        Me.DataGridView7.TabIndex = 28
        Me.DataGridView7.Enabled = False
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        '
        'Button39
        '
        Me.Button39.Location = New System.Drawing.Point(804, 319)
        Me.Button39.Name = "Button39"
        Me.Button39.Size = New System.Drawing.Size(60, 25)
        Me.Button39.TabIndex = 19
        Me.Button39.Text = ""
        Me.Button39.UseVisualStyleBackColor = True
        Me.Button39.Enabled = False
        '
        'TabPage12
        '
        Me.TabPage12.Controls.Add(Me.RadioButton34)
        Me.TabPage12.Controls.Add(Me.RadioButton37)
        Me.TabPage12.Controls.Add(Me.Label192)
        Me.TabPage12.Controls.Add(Me.ComboBox49)
        Me.TabPage12.Controls.Add(Me.Label174)
        Me.TabPage12.Controls.Add(Me.ComboBox44)
        Me.TabPage12.Controls.Add(Me.Button43)
        Me.TabPage12.Controls.Add(Me.Label175)
        Me.TabPage12.Controls.Add(Me.DateTimePicker12)
        Me.TabPage12.Controls.Add(Me.Label178)
        Me.TabPage12.Controls.Add(Me.ComboBox45)
        Me.TabPage12.Controls.Add(Me.Label179)
        Me.TabPage12.Controls.Add(Me.NumericUpDown7)
        Me.TabPage12.Controls.Add(Me.Label202)
        Me.TabPage12.Controls.Add(Me.ComboBox50)
        Me.TabPage12.Controls.Add(Me.Label189)
        Me.TabPage12.Controls.Add(Me.TextBox49)
        Me.TabPage12.Controls.Add(Me.Button42)
        Me.TabPage12.Controls.Add(Me.Button40)
        Me.TabPage12.Controls.Add(Me.Button41)
        Me.TabPage12.Controls.Add(Me.Label203)
        Me.TabPage12.Controls.Add(Me.GroupBox41)
        Me.TabPage12.Controls.Add(Me.GroupBox42)
        Me.TabPage12.Controls.Add(Me.Button57)
        Me.TabPage12.Controls.Add(Me.Button61)
        Me.TabPage12.Controls.Add(Me.Button62)
        Me.TabPage12.Controls.Add(Me.Button46)
        Me.TabPage12.Controls.Add(Me.GroupBox38)
        Me.TabPage12.Controls.Add(Me.Label185)
        Me.TabPage12.Controls.Add(Me.DateTimePicker13)
        Me.TabPage12.Controls.Add(Me.Button45)
        Me.TabPage12.Controls.Add(Me.GroupBox39)
        Me.TabPage12.Controls.Add(Me.Label177)
        Me.TabPage12.Controls.Add(Me.ComboBox46)
        Me.TabPage12.Controls.Add(Me.Label181)
        Me.TabPage12.Controls.Add(Me.ComboBox52)
        Me.TabPage12.Controls.Add(Me.Label182)
        Me.TabPage12.Controls.Add(Me.ComboBox53)
        Me.TabPage12.Controls.Add(Me.Label183)
        Me.TabPage12.Controls.Add(Me.ComboBox60)
        Me.TabPage12.Controls.Add(Me.Label184)
        Me.TabPage12.Controls.Add(Me.ComboBox66)
        Me.TabPage12.Controls.Add(Me.Label186)
        Me.TabPage12.Controls.Add(Me.ComboBox67)
        Me.TabPage12.Controls.Add(Me.Label176)
        Me.TabPage12.Controls.Add(Me.ComboBox48)
        Me.TabPage12.Controls.Add(Me.Label180)
        Me.TabPage12.Controls.Add(Me.TextBox7)
        Me.TabPage12.Controls.Add(Me.Label187)
        Me.TabPage12.Controls.Add(Me.ComboBox51)
        Me.TabPage12.Controls.Add(Me.Label188)
        Me.TabPage12.Controls.Add(Me.TextBox50)
        Me.TabPage12.Controls.Add(Me.Label190)
        Me.TabPage12.Controls.Add(Me.Label191)
        Me.TabPage12.Controls.Add(Me.Label194)
        Me.TabPage12.Controls.Add(Me.Label207)
        Me.TabPage12.Controls.Add(Me.Label208)
        Me.TabPage12.Controls.Add(Me.Button44)
        Me.TabPage12.Controls.Add(Me.GroupBox40)
        Me.TabPage12.Controls.Add(Me.Panel13)
        Me.TabPage12.Controls.Add(Me.DataGridView9)
        Me.TabPage12.Controls.Add(Me.DataGridView11)
        Me.TabPage12.Controls.Add(Me.DataGridView12)
        Me.TabPage12.Controls.Add(Me.DataGridView13)
        Me.TabPage12.Controls.Add(Me.DataGridView10)
        Me.TabPage12.AutoScroll = True
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage12.Size = New System.Drawing.Size(1524, 829)
        Me.TabPage12.TabIndex = 8
        Me.TabPage12.Text = "Materiales"
        Me.TabPage12.UseVisualStyleBackColor = True
        '
        'DateTimePicker12
        '
        Me.DateTimePicker12.Location = New System.Drawing.Point(1060, 8)
        Me.DateTimePicker12.Name = "DateTimePicker12"
        Me.DateTimePicker12.Size = New System.Drawing.Size(220, 20)
        Me.DateTimePicker12.TabIndex = 8
        '
        'Label175
        '
        Me.Label175.AutoSize = True
        Me.Label175.Location = New System.Drawing.Point(959, 11)
        Me.Label175.Name = "Label175"
        Me.Label175.Size = New System.Drawing.Size(95, 13)
        Me.Label175.TabIndex = 7
        Me.Label175.Text = "Fecha límite"
        '
        'ComboBox44
        '
        Me.ComboBox44.FormattingEnabled = True
        Me.ComboBox44.Location = New System.Drawing.Point(655, 8)
        Me.ComboBox44.Name = "ComboBox44"
        Me.ComboBox44.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox44.TabIndex = 5
        '
        'Label174
        '
        Me.Label174.AutoSize = True
        Me.Label174.Location = New System.Drawing.Point(503, 11)
        Me.Label174.Name = "Label174"
        Me.Label174.Size = New System.Drawing.Size(146, 13)
        Me.Label174.TabIndex = 4
        Me.Label174.Text = "Lista de materiales"
        '
        'NumericUpDown7
        '
        Me.NumericUpDown7.Location = New System.Drawing.Point(426, 41)
        Me.NumericUpDown7.Name = "NumericUpDown7"
        Me.NumericUpDown7.Size = New System.Drawing.Size(70, 20)
        Me.NumericUpDown7.TabIndex = 12
        Me.NumericUpDown7.DecimalPlaces = 2
        Me.NumericUpDown7.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        '
        'Button40
        '
        Me.Button40.Location = New System.Drawing.Point(1044, 41)
        Me.Button40.Name = "Button40"
        Me.Button40.Size = New System.Drawing.Size(153, 25)
        Me.Button40.TabIndex = 18
        Me.Button40.Text = "Modificar elemento"
        Me.Button40.UseVisualStyleBackColor = True
        '
        'Button41
        '
        Me.Button41.Location = New System.Drawing.Point(1213, 41)
        Me.Button41.Name = "Button41"
        Me.Button41.Size = New System.Drawing.Size(60, 25)
        Me.Button41.TabIndex = 19
        Me.Button41.Text = ""
        Me.Button41.UseVisualStyleBackColor = True
        '
        'Button42
        '
        Me.Button42.Location = New System.Drawing.Point(897, 41)
        Me.Button42.Name = "Button42"
        Me.Button42.Size = New System.Drawing.Size(131, 25)
        Me.Button42.TabIndex = 17
        Me.Button42.Text = "Añadir elemento"
        Me.Button42.UseVisualStyleBackColor = True
        '
        'ComboBox45
        '
        Me.ComboBox45.FormattingEnabled = True
        Me.ComboBox45.Location = New System.Drawing.Point(168, 41)
        Me.ComboBox45.Name = "ComboBox45"
        Me.ComboBox45.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox45.TabIndex = 10
        '
        'Label178
        '
        Me.Label178.AutoSize = True
        Me.Label178.Location = New System.Drawing.Point(8, 44)
        Me.Label178.Name = "Label178"
        Me.Label178.Size = New System.Drawing.Size(154, 13)
        Me.Label178.TabIndex = 9
        Me.Label178.Text = "Elemento de la lista"
        '
        'Label179
        '
        Me.Label179.AutoSize = True
        Me.Label179.Location = New System.Drawing.Point(354, 44)
        Me.Label179.Name = "Label179"
        Me.Label179.Size = New System.Drawing.Size(66, 13)
        Me.Label179.TabIndex = 11
        Me.Label179.Text = "Cantidad"
        '
        'Label189
        '
        Me.Label189.AutoSize = True
        Me.Label189.Location = New System.Drawing.Point(755, 44)
        Me.Label189.Name = "Label189"
        Me.Label189.Size = New System.Drawing.Size(10, 13)
        Me.Label189.TabIndex = 15
        Me.Label189.Text = ""
        '
        'TextBox49
        '
        Me.TextBox49.Location = New System.Drawing.Point(771, 41)
        Me.TextBox49.Name = "TextBox49"
        Me.TextBox49.Size = New System.Drawing.Size(110, 20)
        Me.TextBox49.TabIndex = 16
        Me.TextBox49.Enabled = False
        '
        'RadioButton37
        '
        Me.RadioButton37.Location = New System.Drawing.Point(119, 8)
        Me.RadioButton37.Name = "RadioButton37"
        Me.RadioButton37.Size = New System.Drawing.Size(132, 17)
        Me.RadioButton37.TabIndex = 1
        Me.RadioButton37.Text = "Ver Isometrico"
        Me.RadioButton37.UseVisualStyleBackColor = True
        Me.RadioButton37.AutoSize = True
        '
        'Label184
        '
        Me.Label184.AutoSize = True
        Me.Label184.Location = New System.Drawing.Point(8, 261)
        Me.Label184.Name = "Label184"
        Me.Label184.Size = New System.Drawing.Size(81, 13)
        Me.Label184.TabIndex = 40
        Me.Label184.Text = "Tipo unión"
        '
        'Label183
        '
        Me.Label183.AutoSize = True
        Me.Label183.Location = New System.Drawing.Point(1223, 208)
        Me.Label183.Name = "Label183"
        Me.Label183.Size = New System.Drawing.Size(66, 13)
        Me.Label183.TabIndex = 38
        Me.Label183.Text = "Schedule"
        '
        'Label182
        '
        Me.Label182.AutoSize = True
        Me.Label182.Location = New System.Drawing.Point(980, 208)
        Me.Label182.Name = "Label182"
        Me.Label182.Size = New System.Drawing.Size(51, 13)
        Me.Label182.TabIndex = 36
        Me.Label182.Text = "Rating"
        '
        'Label177
        '
        Me.Label177.AutoSize = True
        Me.Label177.Location = New System.Drawing.Point(384, 208)
        Me.Label177.Name = "Label177"
        Me.Label177.Size = New System.Drawing.Size(110, 13)
        Me.Label177.TabIndex = 32
        Me.Label177.Text = "Código cliente"
        '
        'Panel13
        '
        Me.Panel13.AutoScroll = True
        Me.Panel13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel13.Location = New System.Drawing.Point(8, 447)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(1490, 300)
        Me.Panel13.TabIndex = 59
        '
        'RadioButton34
        '
        Me.RadioButton34.Location = New System.Drawing.Point(8, 8)
        Me.RadioButton34.Name = "RadioButton34"
        Me.RadioButton34.Size = New System.Drawing.Size(95, 17)
        Me.RadioButton34.TabIndex = 0
        Me.RadioButton34.Text = "Ver Spool"
        Me.RadioButton34.UseVisualStyleBackColor = True
        Me.RadioButton34.AutoSize = True
        '
        'GroupBox39
        '
        Me.GroupBox39.Controls.Add(Me.RadioButton35)
        Me.GroupBox39.Controls.Add(Me.RadioButton36)
        Me.GroupBox39.Controls.Add(Me.RadioButton43)
        Me.GroupBox39.Location = New System.Drawing.Point(8, 205)
        Me.GroupBox39.Name = "GroupBox39"
        Me.GroupBox39.Size = New System.Drawing.Size(360, 45)
        Me.GroupBox39.TabIndex = 31
        Me.GroupBox39.Text = "Tipo pieza"
        '
        'Label176
        '
        Me.Label176.AutoSize = True
        Me.Label176.Location = New System.Drawing.Point(539, 261)
        Me.Label176.Name = "Label176"
        Me.Label176.Size = New System.Drawing.Size(102, 13)
        Me.Label176.TabIndex = 44
        Me.Label176.Text = "Unidad medida"
        '
        'ComboBox48
        '
        Me.ComboBox48.FormattingEnabled = True
        Me.ComboBox48.Location = New System.Drawing.Point(647, 258)
        Me.ComboBox48.Name = "ComboBox48"
        Me.ComboBox48.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox48.TabIndex = 45
        '
        'RadioButton35
        '
        Me.RadioButton35.Location = New System.Drawing.Point(8, 20)
        Me.RadioButton35.Name = "RadioButton35"
        Me.RadioButton35.Size = New System.Drawing.Size(81, 17)
        Me.RadioButton35.TabIndex = 0
        Me.RadioButton35.Text = "Tuberia"
        Me.RadioButton35.UseVisualStyleBackColor = True
        Me.RadioButton35.AutoSize = True
        Me.RadioButton35.Checked = True
        Me.RadioButton35.TabStop = True
        '
        'RadioButton36
        '
        Me.RadioButton36.Location = New System.Drawing.Point(105, 20)
        Me.RadioButton36.Name = "RadioButton36"
        Me.RadioButton36.Size = New System.Drawing.Size(95, 17)
        Me.RadioButton36.TabIndex = 1
        Me.RadioButton36.Text = "Accesorio"
        Me.RadioButton36.UseVisualStyleBackColor = True
        Me.RadioButton36.AutoSize = True
        '
        'Label186
        '
        Me.Label186.AutoSize = True
        Me.Label186.Location = New System.Drawing.Point(281, 261)
        Me.Label186.Name = "Label186"
        Me.Label186.Size = New System.Drawing.Size(66, 13)
        Me.Label186.TabIndex = 42
        Me.Label186.Text = "Diámetro"
        '
        'Button44
        '
        Me.Button44.Location = New System.Drawing.Point(358, 287)
        Me.Button44.Name = "Button44"
        Me.Button44.Size = New System.Drawing.Size(124, 25)
        Me.Button44.TabIndex = 57
        Me.Button44.Text = "Crear material"
        Me.Button44.UseVisualStyleBackColor = True
        '
        'ComboBox52
        '
        Me.ComboBox52.FormattingEnabled = True
        Me.ComboBox52.Location = New System.Drawing.Point(794, 205)
        Me.ComboBox52.Name = "ComboBox52"
        Me.ComboBox52.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox52.TabIndex = 35
        '
        'Label187
        '
        Me.Label187.AutoSize = True
        Me.Label187.Location = New System.Drawing.Point(1031, 261)
        Me.Label187.Name = "Label187"
        Me.Label187.Size = New System.Drawing.Size(124, 13)
        Me.Label187.TabIndex = 48
        Me.Label187.Text = "Material interno"
        '
        'Label181
        '
        Me.Label181.AutoSize = True
        Me.Label181.Location = New System.Drawing.Point(686, 208)
        Me.Label181.Name = "Label181"
        Me.Label181.Size = New System.Drawing.Size(102, 13)
        Me.Label181.TabIndex = 34
        Me.Label181.Text = "Tipo material"
        '
        'Label188
        '
        Me.Label188.AutoSize = True
        Me.Label188.Location = New System.Drawing.Point(8, 290)
        Me.Label188.Name = "Label188"
        Me.Label188.Size = New System.Drawing.Size(88, 13)
        Me.Label188.TabIndex = 50
        Me.Label188.Text = "Descripción"
        '
        'ComboBox46
        '
        Me.ComboBox46.FormattingEnabled = True
        Me.ComboBox46.Location = New System.Drawing.Point(500, 205)
        Me.ComboBox46.Name = "ComboBox46"
        Me.ComboBox46.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox46.TabIndex = 33
        '
        'ComboBox53
        '
        Me.ComboBox53.FormattingEnabled = True
        Me.ComboBox53.Location = New System.Drawing.Point(1037, 205)
        Me.ComboBox53.Name = "ComboBox53"
        Me.ComboBox53.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox53.TabIndex = 37
        '
        'ComboBox60
        '
        Me.ComboBox60.FormattingEnabled = True
        Me.ComboBox60.Location = New System.Drawing.Point(1295, 205)
        Me.ComboBox60.Name = "ComboBox60"
        Me.ComboBox60.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox60.TabIndex = 39
        '
        'Label180
        '
        Me.Label180.AutoSize = True
        Me.Label180.Location = New System.Drawing.Point(833, 261)
        Me.Label180.Name = "Label180"
        Me.Label180.Size = New System.Drawing.Size(66, 13)
        Me.Label180.TabIndex = 46
        Me.Label180.Text = "Estándar"
        '
        'Label190
        '
        Me.Label190.AutoSize = True
        Me.Label190.Location = New System.Drawing.Point(228, 287)
        Me.Label190.Name = "Label190"
        Me.Label190.Size = New System.Drawing.Size(10, 13)
        Me.Label190.TabIndex = 52
        Me.Label190.Text = ""
        '
        'ComboBox67
        '
        Me.ComboBox67.FormattingEnabled = True
        Me.ComboBox67.Location = New System.Drawing.Point(353, 258)
        Me.ComboBox67.Name = "ComboBox67"
        Me.ComboBox67.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox67.TabIndex = 43
        '
        'Label191
        '
        Me.Label191.AutoSize = True
        Me.Label191.Location = New System.Drawing.Point(254, 287)
        Me.Label191.Name = "Label191"
        Me.Label191.Size = New System.Drawing.Size(10, 13)
        Me.Label191.TabIndex = 53
        Me.Label191.Text = ""
        '
        'ComboBox66
        '
        Me.ComboBox66.FormattingEnabled = True
        Me.ComboBox66.Location = New System.Drawing.Point(95, 258)
        Me.ComboBox66.Name = "ComboBox66"
        Me.ComboBox66.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox66.TabIndex = 41
        '
        'Button43
        '
        Me.Button43.Location = New System.Drawing.Point(841, 8)
        Me.Button43.Name = "Button43"
        Me.Button43.Size = New System.Drawing.Size(102, 25)
        Me.Button43.TabIndex = 6
        Me.Button43.Text = "Crear lista"
        Me.Button43.UseVisualStyleBackColor = True
        '
        'GroupBox38
        '
        Me.GroupBox38.Controls.Add(Me.RadioButton33)
        Me.GroupBox38.Controls.Add(Me.RadioButton11)
        Me.GroupBox38.Controls.Add(Me.RadioButton30)
        Me.GroupBox38.Controls.Add(Me.RadioButton31)
        Me.GroupBox38.Controls.Add(Me.RadioButton32)
        Me.GroupBox38.Location = New System.Drawing.Point(8, 127)
        Me.GroupBox38.Name = "GroupBox38"
        Me.GroupBox38.Size = New System.Drawing.Size(720, 70)
        Me.GroupBox38.TabIndex = 27
        Me.GroupBox38.Text = "Estado"
        '
        'RadioButton33
        '
        Me.RadioButton33.Location = New System.Drawing.Point(8, 20)
        Me.RadioButton33.Name = "RadioButton33"
        Me.RadioButton33.Size = New System.Drawing.Size(176, 17)
        Me.RadioButton33.TabIndex = 0
        Me.RadioButton33.Text = "Cambiar fecha límite"
        Me.RadioButton33.UseVisualStyleBackColor = True
        Me.RadioButton33.AutoSize = True
        '
        'RadioButton32
        '
        Me.RadioButton32.Location = New System.Drawing.Point(8, 45)
        Me.RadioButton32.Name = "RadioButton32"
        Me.RadioButton32.Size = New System.Drawing.Size(117, 17)
        Me.RadioButton32.TabIndex = 4
        Me.RadioButton32.Text = "Recepcionado"
        Me.RadioButton32.UseVisualStyleBackColor = True
        Me.RadioButton32.AutoSize = True
        '
        'RadioButton31
        '
        Me.RadioButton31.Location = New System.Drawing.Point(511, 20)
        Me.RadioButton31.Name = "RadioButton31"
        Me.RadioButton31.Size = New System.Drawing.Size(95, 17)
        Me.RadioButton31.TabIndex = 3
        Me.RadioButton31.Text = "Reclamado"
        Me.RadioButton31.UseVisualStyleBackColor = True
        Me.RadioButton31.AutoSize = True
        '
        'RadioButton30
        '
        Me.RadioButton30.Location = New System.Drawing.Point(319, 20)
        Me.RadioButton30.Name = "RadioButton30"
        Me.RadioButton30.Size = New System.Drawing.Size(176, 17)
        Me.RadioButton30.TabIndex = 2
        Me.RadioButton30.Text = "Previsión de entrega"
        Me.RadioButton30.UseVisualStyleBackColor = True
        Me.RadioButton30.AutoSize = True
        '
        'RadioButton11
        '
        Me.RadioButton11.Location = New System.Drawing.Point(200, 20)
        Me.RadioButton11.Name = "RadioButton11"
        Me.RadioButton11.Size = New System.Drawing.Size(103, 17)
        Me.RadioButton11.TabIndex = 1
        Me.RadioButton11.Text = "Solicitado"
        Me.RadioButton11.UseVisualStyleBackColor = True
        Me.RadioButton11.AutoSize = True
        '
        'DateTimePicker13
        '
        Me.DateTimePicker13.Location = New System.Drawing.Point(845, 127)
        Me.DateTimePicker13.Name = "DateTimePicker13"
        Me.DateTimePicker13.Size = New System.Drawing.Size(220, 20)
        Me.DateTimePicker13.TabIndex = 29
        '
        'DataGridView9
        '
        Me.DataGridView9.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView9.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView9.Location = New System.Drawing.Point(8, 755)
        Me.DataGridView9.Name = "DataGridView9"
        Me.DataGridView9.Size = New System.Drawing.Size(1490, 220)
        Me.DataGridView9.TabIndex = 60
        '
        'ComboBox49
        '
        Me.ComboBox49.FormattingEnabled = True
        Me.ComboBox49.Location = New System.Drawing.Point(317, 8)
        Me.ComboBox49.Name = "ComboBox49"
        Me.ComboBox49.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox49.TabIndex = 3
        '
        'Label192
        '
        Me.Label192.AutoSize = True
        Me.Label192.Location = New System.Drawing.Point(267, 11)
        Me.Label192.Name = "Label192"
        Me.Label192.Size = New System.Drawing.Size(44, 13)
        Me.Label192.TabIndex = 2
        Me.Label192.Text = "Spool"
        '
        'Label194
        '
        Me.Label194.AutoSize = True
        Me.Label194.Location = New System.Drawing.Point(280, 287)
        Me.Label194.Name = "Label194"
        Me.Label194.Size = New System.Drawing.Size(10, 13)
        Me.Label194.TabIndex = 54
        Me.Label194.Text = ""
        '
        'ComboBox50
        '
        Me.ComboBox50.FormattingEnabled = True
        Me.ComboBox50.Location = New System.Drawing.Point(569, 41)
        Me.ComboBox50.Name = "ComboBox50"
        Me.ComboBox50.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox50.TabIndex = 14
        '
        'Label207
        '
        Me.Label207.AutoSize = True
        Me.Label207.Location = New System.Drawing.Point(306, 287)
        Me.Label207.Name = "Label207"
        Me.Label207.Size = New System.Drawing.Size(10, 13)
        Me.Label207.TabIndex = 55
        Me.Label207.Text = ""
        '
        'ComboBox51
        '
        Me.ComboBox51.FormattingEnabled = True
        Me.ComboBox51.Location = New System.Drawing.Point(1161, 258)
        Me.ComboBox51.Name = "ComboBox51"
        Me.ComboBox51.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox51.TabIndex = 49
        '
        'Label208
        '
        Me.Label208.AutoSize = True
        Me.Label208.Location = New System.Drawing.Point(332, 287)
        Me.Label208.Name = "Label208"
        Me.Label208.Size = New System.Drawing.Size(10, 13)
        Me.Label208.TabIndex = 56
        Me.Label208.Text = ""
        '
        'TextBox50
        '
        Me.TextBox50.Location = New System.Drawing.Point(102, 287)
        Me.TextBox50.Name = "TextBox50"
        Me.TextBox50.Size = New System.Drawing.Size(110, 20)
        Me.TextBox50.TabIndex = 51
        '
        'Button45
        '
        Me.Button45.Location = New System.Drawing.Point(1081, 127)
        Me.Button45.Name = "Button45"
        Me.Button45.Size = New System.Drawing.Size(124, 25)
        Me.Button45.TabIndex = 30
        Me.Button45.Text = "Guardar estado"
        Me.Button45.UseVisualStyleBackColor = True
        '
        'Label185
        '
        Me.Label185.AutoSize = True
        Me.Label185.Location = New System.Drawing.Point(744, 130)
        Me.Label185.Name = "Label185"
        Me.Label185.Size = New System.Drawing.Size(95, 13)
        Me.Label185.TabIndex = 28
        Me.Label185.Text = "Fecha estado"
        '
        'Button46
        '
        Me.Button46.Location = New System.Drawing.Point(1246, 74)
        Me.Button46.Name = "Button46"
        Me.Button46.Size = New System.Drawing.Size(153, 25)
        Me.Button46.TabIndex = 26
        Me.Button46.Text = "Guardar asignación"
        Me.Button46.UseVisualStyleBackColor = True
        '
        'ComboBox47
        '
        Me.ComboBox47.FormattingEnabled = True
        Me.ComboBox47.Location = New System.Drawing.Point(58, 20)
        Me.ComboBox47.Name = "ComboBox47"
        Me.ComboBox47.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox47.TabIndex = 1
        '
        'ComboBox63
        '
        Me.ComboBox63.FormattingEnabled = True
        Me.ComboBox63.Location = New System.Drawing.Point(574, 49)
        Me.ComboBox63.Name = "ComboBox63"
        Me.ComboBox63.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox63.TabIndex = 15
        '
        'DataGridView11
        '
        Me.DataGridView11.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView11.Location = New System.Drawing.Point(8, 983)
        Me.DataGridView11.Name = "DataGridView11"
        Me.DataGridView11.Size = New System.Drawing.Size(760, 220)
        Me.DataGridView11.TabIndex = 61
        '
        'DataGridView10
        '
        Me.DataGridView10.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.c1, Me.C2, Me.C2_1, Me.C3, Me.C4, Me.C5, Me.C6, Me.C7, Me.C8, Me.C9})
        Me.DataGridView10.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView10.Location = New System.Drawing.Point(8, 1667)
        Me.DataGridView10.Name = "DataGridView10"
        Me.DataGridView10.Size = New System.Drawing.Size(760, 160)
        Me.DataGridView10.TabIndex = 64
        Me.DataGridView10.Enabled = False
        '
        'c1
        '
        Me.c1.HeaderText = "c1"
        Me.c1.Name = "c1"
        '
        'C2
        '
        Me.C2.HeaderText = "C2"
        Me.C2.Name = "C2"
        '
        'C2_1
        '
        Me.C2_1.HeaderText = "C2_1"
        Me.C2_1.Name = "C2_1"
        '
        'C3
        '
        Me.C3.HeaderText = "C3"
        Me.C3.Name = "C3"
        '
        'C4
        '
        Me.C4.HeaderText = "C4"
        Me.C4.Name = "C4"
        '
        'C5
        '
        Me.C5.HeaderText = "C5"
        Me.C5.Name = "C5"
        '
        'C6
        '
        Me.C6.HeaderText = "C6"
        Me.C6.Name = "C6"
        '
        'C7
        '
        Me.C7.HeaderText = "C7"
        Me.C7.Name = "C7"
        '
        'C8
        '
        Me.C8.HeaderText = "C8"
        Me.C8.Name = "C8"
        '
        'C9
        '
        Me.C9.HeaderText = "C9"
        Me.C9.Name = "C9"
        '
        'GroupBox40
        '
        Me.GroupBox40.Controls.Add(Me.RadioButton44)
        Me.GroupBox40.Controls.Add(Me.RadioButton48)
        Me.GroupBox40.Controls.Add(Me.Panel14)
        Me.GroupBox40.Controls.Add(Me.Panel15)
        Me.GroupBox40.Controls.Add(Me.Panel16)
        Me.GroupBox40.Controls.Add(Me.Panel17)
        Me.GroupBox40.Controls.Add(Me.Button48)
        Me.GroupBox40.Location = New System.Drawing.Point(498, 287)
        Me.GroupBox40.Name = "GroupBox40"
        Me.GroupBox40.Size = New System.Drawing.Size(1000, 152)
        Me.GroupBox40.TabIndex = 58
        Me.GroupBox40.Text = "Imprimir"
        '
        'RadioButton42
        '
        Me.RadioButton42.Location = New System.Drawing.Point(8, 8)
        Me.RadioButton42.Name = "RadioButton42"
        Me.RadioButton42.Size = New System.Drawing.Size(103, 17)
        Me.RadioButton42.TabIndex = 0
        Me.RadioButton42.Text = "Solicitado"
        Me.RadioButton42.UseVisualStyleBackColor = True
        Me.RadioButton42.AutoSize = True
        Me.RadioButton42.Checked = True
        Me.RadioButton42.TabStop = True
        '
        'RadioButton41
        '
        Me.RadioButton41.Location = New System.Drawing.Point(112, 8)
        Me.RadioButton41.Name = "RadioButton41"
        Me.RadioButton41.Size = New System.Drawing.Size(30, 17)
        Me.RadioButton41.TabIndex = 1
        Me.RadioButton41.Text = "Previsión de Entrega"
        Me.RadioButton41.UseVisualStyleBackColor = True
        Me.RadioButton41.AutoSize = True
        '
        'Button48
        '
        Me.Button48.Location = New System.Drawing.Point(560, 86)
        Me.Button48.Name = "Button48"
        Me.Button48.Size = New System.Drawing.Size(90, 25)
        Me.Button48.TabIndex = 6
        Me.Button48.Text = "Imprimir"
        Me.Button48.UseVisualStyleBackColor = True
        '
        'RadioButton40
        '
        Me.RadioButton40.Location = New System.Drawing.Point(8, 33)
        Me.RadioButton40.Name = "RadioButton40"
        Me.RadioButton40.Size = New System.Drawing.Size(117, 17)
        Me.RadioButton40.TabIndex = 2
        Me.RadioButton40.Text = "Recepcionado"
        Me.RadioButton40.UseVisualStyleBackColor = True
        Me.RadioButton40.AutoSize = True
        '
        'Panel14
        '
        Me.Panel14.Controls.Add(Me.RadioButton39)
        Me.Panel14.Controls.Add(Me.RadioButton38)
        Me.Panel14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel14.Location = New System.Drawing.Point(399, 20)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(260, 33)
        Me.Panel14.TabIndex = 2
        '
        'RadioButton39
        '
        Me.RadioButton39.Location = New System.Drawing.Point(8, 8)
        Me.RadioButton39.Name = "RadioButton39"
        Me.RadioButton39.Size = New System.Drawing.Size(103, 17)
        Me.RadioButton39.TabIndex = 0
        Me.RadioButton39.Text = "Isométrico"
        Me.RadioButton39.UseVisualStyleBackColor = True
        Me.RadioButton39.AutoSize = True
        '
        'RadioButton38
        '
        Me.RadioButton38.Location = New System.Drawing.Point(127, 8)
        Me.RadioButton38.Name = "RadioButton38"
        Me.RadioButton38.Size = New System.Drawing.Size(66, 17)
        Me.RadioButton38.TabIndex = 1
        Me.RadioButton38.Text = "Todos"
        Me.RadioButton38.UseVisualStyleBackColor = True
        Me.RadioButton38.AutoSize = True
        Me.RadioButton38.Checked = True
        Me.RadioButton38.TabStop = True
        '
        'GroupBox41
        '
        Me.GroupBox41.Controls.Add(Me.Label193)
        Me.GroupBox41.Controls.Add(Me.Label195)
        Me.GroupBox41.Location = New System.Drawing.Point(8, 74)
        Me.GroupBox41.Name = "GroupBox41"
        Me.GroupBox41.Size = New System.Drawing.Size(500, 41)
        Me.GroupBox41.TabIndex = 21
        Me.GroupBox41.Text = "Despiece"
        '
        'Label193
        '
        Me.Label193.AutoSize = True
        Me.Label193.Location = New System.Drawing.Point(8, 20)
        Me.Label193.Name = "Label193"
        Me.Label193.Size = New System.Drawing.Size(10, 13)
        Me.Label193.TabIndex = 0
        Me.Label193.Text = ""
        '
        'Label195
        '
        Me.Label195.AutoSize = True
        Me.Label195.Location = New System.Drawing.Point(34, 20)
        Me.Label195.Name = "Label195"
        Me.Label195.Size = New System.Drawing.Size(51, 13)
        Me.Label195.TabIndex = 1
        Me.Label195.Text = "Unidad"
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(905, 258)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(110, 20)
        Me.TextBox7.TabIndex = 47
        '
        'RadioButton43
        '
        Me.RadioButton43.Location = New System.Drawing.Point(216, 20)
        Me.RadioButton43.Name = "RadioButton43"
        Me.RadioButton43.Size = New System.Drawing.Size(66, 17)
        Me.RadioButton43.TabIndex = 2
        Me.RadioButton43.Text = "Chapa"
        Me.RadioButton43.UseVisualStyleBackColor = True
        Me.RadioButton43.AutoSize = True
        '
        'Panel15
        '
        Me.Panel15.Controls.Add(Me.RadioButton42)
        Me.Panel15.Controls.Add(Me.RadioButton41)
        Me.Panel15.Controls.Add(Me.RadioButton40)
        Me.Panel15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel15.Location = New System.Drawing.Point(675, 20)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Size = New System.Drawing.Size(260, 58)
        Me.Panel15.TabIndex = 3
        '
        'RadioButton44
        '
        Me.RadioButton44.Location = New System.Drawing.Point(8, 20)
        Me.RadioButton44.Name = "RadioButton44"
        Me.RadioButton44.Size = New System.Drawing.Size(176, 17)
        Me.RadioButton44.TabIndex = 0
        Me.RadioButton44.Text = "Orden de fabricación"
        Me.RadioButton44.UseVisualStyleBackColor = True
        Me.RadioButton44.AutoSize = True
        '
        'Label203
        '
        Me.Label203.AutoSize = True
        Me.Label203.Location = New System.Drawing.Point(1289, 41)
        Me.Label203.Name = "Label203"
        Me.Label203.Size = New System.Drawing.Size(10, 13)
        Me.Label203.TabIndex = 20
        Me.Label203.Text = ""
        '
        'Label202
        '
        Me.Label202.AutoSize = True
        Me.Label202.Location = New System.Drawing.Point(512, 44)
        Me.Label202.Name = "Label202"
        Me.Label202.Size = New System.Drawing.Size(51, 13)
        Me.Label202.TabIndex = 13
        Me.Label202.Text = "Colada"
        '
        'GroupBox42
        '
        Me.GroupBox42.Controls.Add(Me.RadioButton45)
        Me.GroupBox42.Controls.Add(Me.RadioButton46)
        Me.GroupBox42.Controls.Add(Me.RadioButton47)
        Me.GroupBox42.Location = New System.Drawing.Point(524, 74)
        Me.GroupBox42.Name = "GroupBox42"
        Me.GroupBox42.Size = New System.Drawing.Size(400, 45)
        Me.GroupBox42.TabIndex = 22
        Me.GroupBox42.Text = "Modo"
        '
        'RadioButton45
        '
        Me.RadioButton45.Location = New System.Drawing.Point(8, 20)
        Me.RadioButton45.Name = "RadioButton45"
        Me.RadioButton45.Size = New System.Drawing.Size(110, 17)
        Me.RadioButton45.TabIndex = 0
        Me.RadioButton45.Text = "Crear lista"
        Me.RadioButton45.UseVisualStyleBackColor = True
        Me.RadioButton45.AutoSize = True
        '
        'RadioButton46
        '
        Me.RadioButton46.Location = New System.Drawing.Point(134, 20)
        Me.RadioButton46.Name = "RadioButton46"
        Me.RadioButton46.Size = New System.Drawing.Size(95, 17)
        Me.RadioButton46.TabIndex = 1
        Me.RadioButton46.Text = "Ver Lista"
        Me.RadioButton46.UseVisualStyleBackColor = True
        Me.RadioButton46.AutoSize = True
        '
        'DataGridView12
        '
        Me.DataGridView12.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView12.Location = New System.Drawing.Point(8, 1211)
        Me.DataGridView12.Name = "DataGridView12"
        Me.DataGridView12.Size = New System.Drawing.Size(760, 220)
        Me.DataGridView12.TabIndex = 62
        '
        'Button57
        '
        Me.Button57.Location = New System.Drawing.Point(940, 74)
        Me.Button57.Name = "Button57"
        Me.Button57.Size = New System.Drawing.Size(138, 25)
        Me.Button57.TabIndex = 23
        Me.Button57.Text = "Guardar despiece"
        Me.Button57.UseVisualStyleBackColor = True
        '
        'Button61
        '
        Me.Button61.Location = New System.Drawing.Point(1094, 74)
        Me.Button61.Name = "Button61"
        Me.Button61.Size = New System.Drawing.Size(60, 25)
        Me.Button61.TabIndex = 24
        Me.Button61.Text = ""
        Me.Button61.UseVisualStyleBackColor = True
        '
        'Button62
        '
        Me.Button62.Location = New System.Drawing.Point(1170, 74)
        Me.Button62.Name = "Button62"
        Me.Button62.Size = New System.Drawing.Size(60, 25)
        Me.Button62.TabIndex = 25
        Me.Button62.Text = ""
        Me.Button62.UseVisualStyleBackColor = True
        '
        'RadioButton47
        '
        Me.RadioButton47.Location = New System.Drawing.Point(245, 20)
        Me.RadioButton47.Name = "RadioButton47"
        Me.RadioButton47.Size = New System.Drawing.Size(88, 17)
        Me.RadioButton47.TabIndex = 2
        Me.RadioButton47.Text = "Despiece"
        Me.RadioButton47.UseVisualStyleBackColor = True
        Me.RadioButton47.AutoSize = True
        '
        'RadioButton48
        '
        Me.RadioButton48.Location = New System.Drawing.Point(200, 20)
        Me.RadioButton48.Name = "RadioButton48"
        Me.RadioButton48.Size = New System.Drawing.Size(183, 17)
        Me.RadioButton48.TabIndex = 1
        Me.RadioButton48.Text = "Listado de materiales"
        Me.RadioButton48.UseVisualStyleBackColor = True
        Me.RadioButton48.AutoSize = True
        Me.RadioButton48.Checked = True
        Me.RadioButton48.TabStop = True
        '
        'Panel16
        '
        Me.Panel16.Controls.Add(Me.RadioButton49)
        Me.Panel16.Controls.Add(Me.RadioButton50)
        Me.Panel16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel16.Location = New System.Drawing.Point(8, 86)
        Me.Panel16.Name = "Panel16"
        Me.Panel16.Size = New System.Drawing.Size(260, 33)
        Me.Panel16.TabIndex = 4
        '
        'RadioButton49
        '
        Me.RadioButton49.Location = New System.Drawing.Point(8, 8)
        Me.RadioButton49.Name = "RadioButton49"
        Me.RadioButton49.Size = New System.Drawing.Size(73, 17)
        Me.RadioButton49.TabIndex = 0
        Me.RadioButton49.Text = "Tubero"
        Me.RadioButton49.UseVisualStyleBackColor = True
        Me.RadioButton49.AutoSize = True
        '
        'RadioButton50
        '
        Me.RadioButton50.Location = New System.Drawing.Point(97, 8)
        Me.RadioButton50.Name = "RadioButton50"
        Me.RadioButton50.Size = New System.Drawing.Size(88, 17)
        Me.RadioButton50.TabIndex = 1
        Me.RadioButton50.Text = "Soldador"
        Me.RadioButton50.UseVisualStyleBackColor = True
        Me.RadioButton50.AutoSize = True
        '
        'DataGridView13
        '
        Me.DataGridView13.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.id_despiece, Me.id_elementos_lista, Me.cod_despiece, Me.material, Me.cant_listado, Me.ud_despiece, Me.dimensiones, Me.colada, Me.fecha_limite, Me.ud_asignadas, Me.ud_pte_asignar, Me.solicitado, Me.prevision_entrega, Me.reclamado, Me.recepcionado, Me.id_material, Me.estandar})
        Me.DataGridView13.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView13.Location = New System.Drawing.Point(8, 1439)
        Me.DataGridView13.Name = "DataGridView13"
        Me.DataGridView13.Size = New System.Drawing.Size(1490, 220)
        Me.DataGridView13.TabIndex = 63
        '
        'Panel17
        '
        Me.Panel17.Controls.Add(Me.RadioButton51)
        Me.Panel17.Controls.Add(Me.RadioButton52)
        Me.Panel17.Controls.Add(Me.RadioButton53)
        Me.Panel17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel17.Location = New System.Drawing.Point(284, 86)
        Me.Panel17.Name = "Panel17"
        Me.Panel17.Size = New System.Drawing.Size(260, 58)
        Me.Panel17.TabIndex = 5
        '
        'RadioButton51
        '
        Me.RadioButton51.Location = New System.Drawing.Point(8, 8)
        Me.RadioButton51.Name = "RadioButton51"
        Me.RadioButton51.Size = New System.Drawing.Size(117, 17)
        Me.RadioButton51.TabIndex = 0
        Me.RadioButton51.Text = "Con despiece"
        Me.RadioButton51.UseVisualStyleBackColor = True
        Me.RadioButton51.AutoSize = True
        '
        'RadioButton52
        '
        Me.RadioButton52.Location = New System.Drawing.Point(8, 33)
        Me.RadioButton52.Name = "RadioButton52"
        Me.RadioButton52.Size = New System.Drawing.Size(117, 17)
        Me.RadioButton52.TabIndex = 1
        Me.RadioButton52.Text = "Sin despiece"
        Me.RadioButton52.UseVisualStyleBackColor = True
        Me.RadioButton52.AutoSize = True
        '
        'RadioButton53
        '
        Me.RadioButton53.Location = New System.Drawing.Point(141, 33)
        Me.RadioButton53.Name = "RadioButton53"
        Me.RadioButton53.Size = New System.Drawing.Size(66, 17)
        Me.RadioButton53.TabIndex = 2
        Me.RadioButton53.Text = "Todos"
        Me.RadioButton53.UseVisualStyleBackColor = True
        Me.RadioButton53.AutoSize = True
        Me.RadioButton53.Checked = True
        Me.RadioButton53.TabStop = True
        '
        'Label196
        '
        Me.Label196.AutoSize = True
        Me.Label196.Location = New System.Drawing.Point(1031, 52)
        Me.Label196.Name = "Label196"
        Me.Label196.Size = New System.Drawing.Size(81, 13)
        Me.Label196.TabIndex = 18
        Me.Label196.Text = "Nº inicial"
        '
        'TextBox16
        '
        Me.TextBox16.Location = New System.Drawing.Point(1118, 49)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Size = New System.Drawing.Size(110, 20)
        Me.TextBox16.TabIndex = 19
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(1346, 49)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(110, 20)
        Me.TextBox1.TabIndex = 24
        '
        'Label197
        '
        Me.Label197.AutoSize = True
        Me.Label197.Location = New System.Drawing.Point(1274, 52)
        Me.Label197.Name = "Label197"
        Me.Label197.Size = New System.Drawing.Size(66, 13)
        Me.Label197.TabIndex = 23
        Me.Label197.Text = "Revisión"
        '
        'DateTimePicker14
        '
        Me.DateTimePicker14.Location = New System.Drawing.Point(692, 8)
        Me.DateTimePicker14.Name = "DateTimePicker14"
        Me.DateTimePicker14.Size = New System.Drawing.Size(220, 20)
        Me.DateTimePicker14.TabIndex = 5
        '
        'TextBox51
        '
        Me.TextBox51.Location = New System.Drawing.Point(805, 78)
        Me.TextBox51.Name = "TextBox51"
        Me.TextBox51.Size = New System.Drawing.Size(330, 20)
        Me.TextBox51.TabIndex = 30
        '
        'GroupBox43
        '
        Me.GroupBox43.Controls.Add(Me.Label198)
        Me.GroupBox43.Controls.Add(Me.TextBox52)
        Me.GroupBox43.Controls.Add(Me.Button63)
        Me.GroupBox43.Controls.Add(Me.TextBox53)
        Me.GroupBox43.Controls.Add(Me.ComboBox68)
        Me.GroupBox43.Controls.Add(Me.Label200)
        Me.GroupBox43.Controls.Add(Me.TextBox54)
        Me.GroupBox43.Controls.Add(Me.Button64)
        Me.GroupBox43.Location = New System.Drawing.Point(524, 1127)
        Me.GroupBox43.Name = "GroupBox43"
        Me.GroupBox43.Size = New System.Drawing.Size(760, 53)
        Me.GroupBox43.TabIndex = 11
        Me.GroupBox43.Text = ""
        '
        'TextBox52
        '
        Me.TextBox52.Location = New System.Drawing.Point(24, 20)
        Me.TextBox52.Name = "TextBox52"
        Me.TextBox52.Size = New System.Drawing.Size(110, 20)
        Me.TextBox52.TabIndex = 1
        Me.TextBox52.Enabled = False
        '
        'Button63
        '
        Me.Button63.Location = New System.Drawing.Point(150, 20)
        Me.Button63.Name = "Button63"
        Me.Button63.Size = New System.Drawing.Size(60, 25)
        Me.Button63.TabIndex = 2
        Me.Button63.Text = ""
        Me.Button63.UseVisualStyleBackColor = True
        Me.Button63.Enabled = False
        '
        'Label198
        '
        Me.Label198.AutoSize = True
        Me.Label198.Location = New System.Drawing.Point(8, 23)
        Me.Label198.Name = "Label198"
        Me.Label198.Size = New System.Drawing.Size(10, 13)
        Me.Label198.TabIndex = 0
        Me.Label198.Text = ""
        '
        'TextBox53
        '
        Me.TextBox53.Location = New System.Drawing.Point(226, 20)
        Me.TextBox53.Name = "TextBox53"
        Me.TextBox53.Size = New System.Drawing.Size(110, 20)
        Me.TextBox53.TabIndex = 3
        Me.TextBox53.Enabled = False
        '
        'ComboBox68
        '
        Me.ComboBox68.FormattingEnabled = True
        Me.ComboBox68.Location = New System.Drawing.Point(352, 20)
        Me.ComboBox68.Name = "ComboBox68"
        Me.ComboBox68.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox68.TabIndex = 4
        Me.ComboBox68.Enabled = False
        '
        'Label199
        '
        Me.Label199.AutoSize = True
        Me.Label199.Location = New System.Drawing.Point(631, 81)
        Me.Label199.Name = "Label199"
        Me.Label199.Size = New System.Drawing.Size(168, 13)
        Me.Label199.TabIndex = 29
        Me.Label199.Text = "Observaciones revisión"
        '
        'Button64
        '
        Me.Button64.Location = New System.Drawing.Point(680, 20)
        Me.Button64.Name = "Button64"
        Me.Button64.Size = New System.Drawing.Size(60, 25)
        Me.Button64.TabIndex = 7
        Me.Button64.Text = ""
        Me.Button64.UseVisualStyleBackColor = True
        '
        'Label200
        '
        Me.Label200.AutoSize = True
        Me.Label200.Location = New System.Drawing.Point(538, 23)
        Me.Label200.Name = "Label200"
        Me.Label200.Size = New System.Drawing.Size(10, 13)
        Me.Label200.TabIndex = 5
        Me.Label200.Text = ""
        '
        'TextBox54
        '
        Me.TextBox54.Location = New System.Drawing.Point(554, 20)
        Me.TextBox54.Name = "TextBox54"
        Me.TextBox54.Size = New System.Drawing.Size(110, 20)
        Me.TextBox54.TabIndex = 6
        Me.TextBox54.Enabled = False
        '
        'GroupBox44
        '
        Me.GroupBox44.Controls.Add(Me.RadioButton54)
        Me.GroupBox44.Controls.Add(Me.RadioButton55)
        Me.GroupBox44.Location = New System.Drawing.Point(244, 8)
        Me.GroupBox44.Name = "GroupBox44"
        Me.GroupBox44.Size = New System.Drawing.Size(260, 45)
        Me.GroupBox44.TabIndex = 2
        Me.GroupBox44.Text = "Ver por"
        '
        'RadioButton54
        '
        Me.RadioButton54.Location = New System.Drawing.Point(8, 20)
        Me.RadioButton54.Name = "RadioButton54"
        Me.RadioButton54.Size = New System.Drawing.Size(103, 17)
        Me.RadioButton54.TabIndex = 0
        Me.RadioButton54.Text = "Isométrico"
        Me.RadioButton54.UseVisualStyleBackColor = True
        Me.RadioButton54.AutoSize = True
        Me.RadioButton54.Checked = True
        Me.RadioButton54.TabStop = True
        '
        'RadioButton55
        '
        Me.RadioButton55.Location = New System.Drawing.Point(127, 20)
        Me.RadioButton55.Name = "RadioButton55"
        Me.RadioButton55.Size = New System.Drawing.Size(66, 17)
        Me.RadioButton55.TabIndex = 1
        Me.RadioButton55.Text = "Línea"
        Me.RadioButton55.UseVisualStyleBackColor = True
        Me.RadioButton55.AutoSize = True
        '
        'id_despiece
        '
        Me.id_despiece.HeaderText = "id_despiece"
        Me.id_despiece.Name = "id_despiece"
        '
        'id_elementos_lista
        '
        Me.id_elementos_lista.HeaderText = "id_elementos_lista"
        Me.id_elementos_lista.Name = "id_elementos_lista"
        '
        'cod_despiece
        '
        Me.cod_despiece.HeaderText = "Código"
        Me.cod_despiece.Name = "cod_despiece"
        '
        'material
        '
        Me.material.HeaderText = "Material"
        Me.material.Name = "material"
        '
        'cant_listado
        '
        Me.cant_listado.HeaderText = "Cant. listado"
        Me.cant_listado.Name = "cant_listado"
        '
        'ud_despiece
        '
        Me.ud_despiece.HeaderText = "Ud. despiece"
        Me.ud_despiece.Name = "ud_despiece"
        '
        'dimensiones
        '
        Me.dimensiones.HeaderText = "Dimensiones"
        Me.dimensiones.Name = "dimensiones"
        '
        'colada
        '
        Me.colada.HeaderText = "Colada"
        Me.colada.Name = "colada"
        '
        'fecha_limite
        '
        Me.fecha_limite.HeaderText = "Fecha límite"
        Me.fecha_limite.Name = "fecha_limite"
        '
        'ud_asignadas
        '
        Me.ud_asignadas.HeaderText = "Ud. asignadas"
        Me.ud_asignadas.Name = "ud_asignadas"
        '
        'ud_pte_asignar
        '
        Me.ud_pte_asignar.HeaderText = "Ud. pte. asignar"
        Me.ud_pte_asignar.Name = "ud_pte_asignar"
        '
        'solicitado
        '
        Me.solicitado.HeaderText = "Solicitado"
        Me.solicitado.Name = "solicitado"
        '
        'prevision_entrega
        '
        Me.prevision_entrega.HeaderText = "Previsión entrega"
        Me.prevision_entrega.Name = "prevision_entrega"
        '
        'reclamado
        '
        Me.reclamado.HeaderText = "Reclamado"
        Me.reclamado.Name = "reclamado"
        '
        'recepcionado
        '
        Me.recepcionado.HeaderText = "Recepcionado"
        Me.recepcionado.Name = "recepcionado"
        '
        'id_material
        '
        Me.id_material.HeaderText = "id_material"
        Me.id_material.Name = "id_material"
        '
        'estandar
        '
        Me.estandar.HeaderText = "Estándar"
        Me.estandar.Name = "estandar"
        '
        'GroupBox45
        '
        Me.GroupBox45.Controls.Add(Me.RadioButton56)
        Me.GroupBox45.Controls.Add(Me.RadioButton57)
        Me.GroupBox45.Location = New System.Drawing.Point(584, 8)
        Me.GroupBox45.Name = "GroupBox45"
        Me.GroupBox45.Size = New System.Drawing.Size(260, 45)
        Me.GroupBox45.TabIndex = 1
        Me.GroupBox45.Text = "Welding Book"
        '
        'RadioButton56
        '
        Me.RadioButton56.Location = New System.Drawing.Point(8, 20)
        Me.RadioButton56.Name = "RadioButton56"
        Me.RadioButton56.Size = New System.Drawing.Size(73, 17)
        Me.RadioButton56.TabIndex = 0
        Me.RadioButton56.Text = "Normal"
        Me.RadioButton56.UseVisualStyleBackColor = True
        Me.RadioButton56.AutoSize = True
        Me.RadioButton56.Checked = True
        Me.RadioButton56.TabStop = True
        '
        'RadioButton57
        '
        Me.RadioButton57.Location = New System.Drawing.Point(97, 20)
        Me.RadioButton57.Name = "RadioButton57"
        Me.RadioButton57.Size = New System.Drawing.Size(88, 17)
        Me.RadioButton57.TabIndex = 1
        Me.RadioButton57.Text = "Reducido"
        Me.RadioButton57.UseVisualStyleBackColor = True
        Me.RadioButton57.AutoSize = True
        '
        'TabPage13
        '
        Me.TabPage13.Controls.Add(Me.Label201)
        Me.TabPage13.Controls.Add(Me.ComboBox69)
        Me.TabPage13.Controls.Add(Me.Label204)
        Me.TabPage13.Controls.Add(Me.ComboBox70)
        Me.TabPage13.Controls.Add(Me.Button65)
        Me.TabPage13.Controls.Add(Me.Button66)
        Me.TabPage13.Controls.Add(Me.Button67)
        Me.TabPage13.Controls.Add(Me.Button68)
        Me.TabPage13.Controls.Add(Me.Button69)
        Me.TabPage13.Controls.Add(Me.Label214)
        Me.TabPage13.Controls.Add(Me.Label215)
        Me.TabPage13.Controls.Add(Me.Label205)
        Me.TabPage13.Controls.Add(Me.Panel20)
        Me.TabPage13.Controls.Add(Me.Label206)
        Me.TabPage13.Controls.Add(Me.Panel21)
        Me.TabPage13.Controls.Add(Me.Label209)
        Me.TabPage13.Controls.Add(Me.Panel22)
        Me.TabPage13.Controls.Add(Me.Label210)
        Me.TabPage13.Controls.Add(Me.Panel18)
        Me.TabPage13.Controls.Add(Me.Label211)
        Me.TabPage13.Controls.Add(Me.Panel19)
        Me.TabPage13.Controls.Add(Me.Label212)
        Me.TabPage13.Controls.Add(Me.Panel23)
        Me.TabPage13.Controls.Add(Me.Label213)
        Me.TabPage13.Controls.Add(Me.Panel24)
        Me.TabPage13.AutoScroll = True
        Me.TabPage13.Name = "TabPage13"
        Me.TabPage13.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage13.Size = New System.Drawing.Size(1524, 829)
        Me.TabPage13.TabIndex = 9
        Me.TabPage13.Text = "Organigrama"
        Me.TabPage13.UseVisualStyleBackColor = True
        '
        'Panel19
        '
        Me.Panel19.AutoScroll = True
        Me.Panel19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel19.Location = New System.Drawing.Point(910, 249)
        Me.Panel19.Name = "Panel19"
        Me.Panel19.Size = New System.Drawing.Size(560, 320)
        Me.Panel19.TabIndex = 20
        '
        'Panel18
        '
        Me.Panel18.AutoScroll = True
        Me.Panel18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel18.Location = New System.Drawing.Point(182, 249)
        Me.Panel18.Name = "Panel18"
        Me.Panel18.Size = New System.Drawing.Size(560, 320)
        Me.Panel18.TabIndex = 18
        '
        'Label201
        '
        Me.Label201.AutoSize = True
        Me.Label201.Location = New System.Drawing.Point(8, 11)
        Me.Label201.Name = "Label201"
        Me.Label201.Size = New System.Drawing.Size(66, 13)
        Me.Label201.TabIndex = 0
        Me.Label201.Text = "Empleado"
        '
        'ComboBox69
        '
        Me.ComboBox69.FormattingEnabled = True
        Me.ComboBox69.Location = New System.Drawing.Point(80, 8)
        Me.ComboBox69.Name = "ComboBox69"
        Me.ComboBox69.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox69.TabIndex = 1
        '
        'Panel22
        '
        Me.Panel22.AutoScroll = True
        Me.Panel22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel22.Location = New System.Drawing.Point(1114, 41)
        Me.Panel22.Name = "Panel22"
        Me.Panel22.Size = New System.Drawing.Size(360, 200)
        Me.Panel22.TabIndex = 16
        '
        'Panel21
        '
        Me.Panel21.AutoScroll = True
        Me.Panel21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel21.Location = New System.Drawing.Point(535, 41)
        Me.Panel21.Name = "Panel21"
        Me.Panel21.Size = New System.Drawing.Size(360, 200)
        Me.Panel21.TabIndex = 14
        '
        'Panel20
        '
        Me.Panel20.AutoScroll = True
        Me.Panel20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel20.Location = New System.Drawing.Point(109, 41)
        Me.Panel20.Name = "Panel20"
        Me.Panel20.Size = New System.Drawing.Size(360, 200)
        Me.Panel20.TabIndex = 12
        '
        'Label204
        '
        Me.Label204.AutoSize = True
        Me.Label204.Location = New System.Drawing.Point(266, 11)
        Me.Label204.Name = "Label204"
        Me.Label204.Size = New System.Drawing.Size(66, 13)
        Me.Label204.TabIndex = 2
        Me.Label204.Text = "Superior"
        '
        'ComboBox70
        '
        Me.ComboBox70.FormattingEnabled = True
        Me.ComboBox70.Location = New System.Drawing.Point(338, 8)
        Me.ComboBox70.Name = "ComboBox70"
        Me.ComboBox70.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox70.TabIndex = 3
        '
        'Label209
        '
        Me.Label209.AutoSize = True
        Me.Label209.Location = New System.Drawing.Point(911, 44)
        Me.Label209.Name = "Label209"
        Me.Label209.Size = New System.Drawing.Size(197, 13)
        Me.Label209.TabIndex = 15
        Me.Label209.Text = "Avisos (doble clic: todos)"
        '
        'Label206
        '
        Me.Label206.AutoSize = True
        Me.Label206.Location = New System.Drawing.Point(485, 44)
        Me.Label206.Name = "Label206"
        Me.Label206.Size = New System.Drawing.Size(44, 13)
        Me.Label206.TabIndex = 13
        Me.Label206.Text = "Cargo"
        '
        'Label205
        '
        Me.Label205.AutoSize = True
        Me.Label205.Location = New System.Drawing.Point(8, 44)
        Me.Label205.Name = "Label205"
        Me.Label205.Size = New System.Drawing.Size(95, 13)
        Me.Label205.TabIndex = 11
        Me.Label205.Text = "Departamento"
        '
        'Button65
        '
        Me.Button65.Location = New System.Drawing.Point(524, 8)
        Me.Button65.Name = "Button65"
        Me.Button65.Size = New System.Drawing.Size(175, 25)
        Me.Button65.TabIndex = 4
        Me.Button65.Text = "Añadir al organigrama"
        Me.Button65.UseVisualStyleBackColor = True
        '
        'Label213
        '
        Me.Label213.AutoSize = True
        Me.Label213.Location = New System.Drawing.Point(751, 580)
        Me.Label213.Name = "Label213"
        Me.Label213.Size = New System.Drawing.Size(146, 13)
        Me.Label213.TabIndex = 23
        Me.Label213.Text = "Circuitos asignados"
        '
        'Panel24
        '
        Me.Panel24.AutoScroll = True
        Me.Panel24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel24.Location = New System.Drawing.Point(903, 577)
        Me.Panel24.Name = "Panel24"
        Me.Panel24.Size = New System.Drawing.Size(560, 260)
        Me.Panel24.TabIndex = 24
        '
        'Label212
        '
        Me.Label212.AutoSize = True
        Me.Label212.Location = New System.Drawing.Point(8, 580)
        Me.Label212.Name = "Label212"
        Me.Label212.Size = New System.Drawing.Size(161, 13)
        Me.Label212.TabIndex = 21
        Me.Label212.Text = "Isométricos asignados"
        '
        'Panel23
        '
        Me.Panel23.AutoScroll = True
        Me.Panel23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel23.Location = New System.Drawing.Point(175, 577)
        Me.Panel23.Name = "Panel23"
        Me.Panel23.Size = New System.Drawing.Size(560, 260)
        Me.Panel23.TabIndex = 22
        '
        'Button68
        '
        Me.Button68.Location = New System.Drawing.Point(1082, 8)
        Me.Button68.Name = "Button68"
        Me.Button68.Size = New System.Drawing.Size(146, 25)
        Me.Button68.TabIndex = 7
        Me.Button68.Text = "Asignar circuitos"
        Me.Button68.UseVisualStyleBackColor = True
        '
        'Button67
        '
        Me.Button67.Location = New System.Drawing.Point(906, 8)
        Me.Button67.Name = "Button67"
        Me.Button67.Size = New System.Drawing.Size(160, 25)
        Me.Button67.TabIndex = 6
        Me.Button67.Text = "Asignar isométricos"
        Me.Button67.UseVisualStyleBackColor = True
        '
        'Button66
        '
        Me.Button66.Location = New System.Drawing.Point(715, 8)
        Me.Button66.Name = "Button66"
        Me.Button66.Size = New System.Drawing.Size(175, 25)
        Me.Button66.TabIndex = 5
        Me.Button66.Text = "Modificar organigrama"
        Me.Button66.UseVisualStyleBackColor = True
        '
        'Label211
        '
        Me.Label211.AutoSize = True
        Me.Label211.Location = New System.Drawing.Point(758, 252)
        Me.Label211.Name = "Label211"
        Me.Label211.Size = New System.Drawing.Size(146, 13)
        Me.Label211.TabIndex = 19
        Me.Label211.Text = "Organigrama calidad"
        '
        'Label210
        '
        Me.Label210.AutoSize = True
        Me.Label210.Location = New System.Drawing.Point(8, 252)
        Me.Label210.Name = "Label210"
        Me.Label210.Size = New System.Drawing.Size(168, 13)
        Me.Label210.TabIndex = 17
        Me.Label210.Text = "Organigrama producción"
        '
        'Button69
        '
        Me.Button69.Location = New System.Drawing.Point(1244, 8)
        Me.Button69.Name = "Button69"
        Me.Button69.Size = New System.Drawing.Size(60, 25)
        Me.Button69.TabIndex = 8
        Me.Button69.Text = ""
        Me.Button69.UseVisualStyleBackColor = True
        Me.Button69.Enabled = False
        '
        'Label215
        '
        Me.Label215.AutoSize = True
        Me.Label215.Location = New System.Drawing.Point(1346, 8)
        Me.Label215.Name = "Label215"
        Me.Label215.Size = New System.Drawing.Size(10, 13)
        Me.Label215.TabIndex = 10
        Me.Label215.Text = ""
        '
        'Label214
        '
        Me.Label214.AutoSize = True
        Me.Label214.Location = New System.Drawing.Point(1320, 8)
        Me.Label214.Name = "Label214"
        Me.Label214.Size = New System.Drawing.Size(10, 13)
        Me.Label214.TabIndex = 9
        Me.Label214.Text = ""
        '
        'TabPage14
        '
        Me.TabPage14.Controls.Add(Me.Label216)
        Me.TabPage14.Controls.Add(Me.ComboBox71)
        Me.TabPage14.Controls.Add(Me.Label217)
        Me.TabPage14.Controls.Add(Me.ComboBox72)
        Me.TabPage14.Controls.Add(Me.Label218)
        Me.TabPage14.Controls.Add(Me.ComboBox73)
        Me.TabPage14.Controls.Add(Me.Label219)
        Me.TabPage14.Controls.Add(Me.ComboBox74)
        Me.TabPage14.Controls.Add(Me.Label220)
        Me.TabPage14.Controls.Add(Me.ComboBox75)
        Me.TabPage14.Controls.Add(Me.Label221)
        Me.TabPage14.Controls.Add(Me.NumericUpDown1)
        Me.TabPage14.Controls.Add(Me.Label223)
        Me.TabPage14.Controls.Add(Me.DateTimePicker15)
        Me.TabPage14.Controls.Add(Me.Label224)
        Me.TabPage14.Controls.Add(Me.Label222)
        Me.TabPage14.Controls.Add(Me.TextBox55)
        Me.TabPage14.Controls.Add(Me.Label230)
        Me.TabPage14.Controls.Add(Me.TextBox56)
        Me.TabPage14.Controls.Add(Me.Label231)
        Me.TabPage14.Controls.Add(Me.TextBox57)
        Me.TabPage14.Controls.Add(Me.Label232)
        Me.TabPage14.Controls.Add(Me.ComboBox77)
        Me.TabPage14.Controls.Add(Me.Button70)
        Me.TabPage14.Controls.Add(Me.Button71)
        Me.TabPage14.Controls.Add(Me.Button72)
        Me.TabPage14.Controls.Add(Me.Button73)
        Me.TabPage14.Controls.Add(Me.Label225)
        Me.TabPage14.Controls.Add(Me.Label226)
        Me.TabPage14.Controls.Add(Me.Label227)
        Me.TabPage14.Controls.Add(Me.Label228)
        Me.TabPage14.Controls.Add(Me.Label229)
        Me.TabPage14.Controls.Add(Me.Panel27)
        Me.TabPage14.Controls.Add(Me.GroupBox46)
        Me.TabPage14.Controls.Add(Me.GroupBox48)
        Me.TabPage14.Controls.Add(Me.GroupBox49)
        Me.TabPage14.Controls.Add(Me.GroupBox50)
        Me.TabPage14.Controls.Add(Me.Panel25)
        Me.TabPage14.Controls.Add(Me.Panel26)
        Me.TabPage14.Controls.Add(Me.DataGridView14)
        Me.TabPage14.Controls.Add(Me.PictureBox1)
        Me.TabPage14.Controls.Add(Me.PictureBox2)
        Me.TabPage14.Controls.Add(Me.PictureBox3)
        Me.TabPage14.AutoScroll = True
        Me.TabPage14.Name = "TabPage14"
        Me.TabPage14.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage14.Size = New System.Drawing.Size(1524, 829)
        Me.TabPage14.TabIndex = 10
        Me.TabPage14.Text = "Soportes ingeniería"
        Me.TabPage14.UseVisualStyleBackColor = True
        '
        'DataGridView14
        '
        Me.DataGridView14.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView14.Location = New System.Drawing.Point(8, 194)
        Me.DataGridView14.Name = "DataGridView14"
        Me.DataGridView14.Size = New System.Drawing.Size(700, 200)
        Me.DataGridView14.TabIndex = 39
        Me.DataGridView14.Enabled = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(724, 194)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(200, 150)
        Me.PictureBox1.TabIndex = 40
        Me.PictureBox1.Enabled = False
        '
        'Label228
        '
        Me.Label228.AutoSize = True
        Me.Label228.Location = New System.Drawing.Point(1018, 37)
        Me.Label228.Name = "Label228"
        Me.Label228.Size = New System.Drawing.Size(10, 13)
        Me.Label228.TabIndex = 30
        Me.Label228.Text = ""
        '
        'Label227
        '
        Me.Label227.AutoSize = True
        Me.Label227.Location = New System.Drawing.Point(992, 37)
        Me.Label227.Name = "Label227"
        Me.Label227.Size = New System.Drawing.Size(10, 13)
        Me.Label227.TabIndex = 29
        Me.Label227.Text = ""
        '
        'Label226
        '
        Me.Label226.AutoSize = True
        Me.Label226.Location = New System.Drawing.Point(966, 37)
        Me.Label226.Name = "Label226"
        Me.Label226.Size = New System.Drawing.Size(10, 13)
        Me.Label226.TabIndex = 28
        Me.Label226.Text = ""
        '
        'GroupBox49
        '
        Me.GroupBox49.Location = New System.Drawing.Point(8, 136)
        Me.GroupBox49.Name = "GroupBox49"
        Me.GroupBox49.Size = New System.Drawing.Size(500, 50)
        Me.GroupBox49.TabIndex = 35
        Me.GroupBox49.Text = ""
        '
        'GroupBox48
        '
        Me.GroupBox48.Location = New System.Drawing.Point(524, 78)
        Me.GroupBox48.Name = "GroupBox48"
        Me.GroupBox48.Size = New System.Drawing.Size(500, 50)
        Me.GroupBox48.TabIndex = 34
        Me.GroupBox48.Text = ""
        '
        'GroupBox46
        '
        Me.GroupBox46.Location = New System.Drawing.Point(8, 78)
        Me.GroupBox46.Name = "GroupBox46"
        Me.GroupBox46.Size = New System.Drawing.Size(500, 50)
        Me.GroupBox46.TabIndex = 33
        Me.GroupBox46.Text = ""
        '
        'Button71
        '
        Me.Button71.Location = New System.Drawing.Point(712, 37)
        Me.Button71.Name = "Button71"
        Me.Button71.Size = New System.Drawing.Size(60, 25)
        Me.Button71.TabIndex = 24
        Me.Button71.Text = ""
        Me.Button71.UseVisualStyleBackColor = True
        Me.Button71.Enabled = False
        '
        'Label225
        '
        Me.Label225.AutoSize = True
        Me.Label225.Location = New System.Drawing.Point(940, 37)
        Me.Label225.Name = "Label225"
        Me.Label225.Size = New System.Drawing.Size(10, 13)
        Me.Label225.TabIndex = 27
        Me.Label225.Text = ""
        '
        'Panel25
        '
        Me.Panel25.Location = New System.Drawing.Point(1040, 136)
        Me.Panel25.Name = "Panel25"
        Me.Panel25.Size = New System.Drawing.Size(60, 25)
        Me.Panel25.TabIndex = 37
        '
        'Button70
        '
        Me.Button70.Location = New System.Drawing.Point(636, 37)
        Me.Button70.Name = "Button70"
        Me.Button70.Size = New System.Drawing.Size(60, 25)
        Me.Button70.TabIndex = 23
        Me.Button70.Text = ""
        Me.Button70.UseVisualStyleBackColor = True
        Me.Button70.Enabled = False
        '
        'DateTimePicker15
        '
        Me.DateTimePicker15.Location = New System.Drawing.Point(1136, 8)
        Me.DateTimePicker15.Name = "DateTimePicker15"
        Me.DateTimePicker15.Size = New System.Drawing.Size(220, 20)
        Me.DateTimePicker15.TabIndex = 13
        Me.DateTimePicker15.Enabled = False
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(1034, 8)
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(70, 20)
        Me.NumericUpDown1.TabIndex = 11
        Me.NumericUpDown1.Enabled = False
        '
        'Label224
        '
        Me.Label224.AutoSize = True
        Me.Label224.Location = New System.Drawing.Point(1372, 8)
        Me.Label224.Name = "Label224"
        Me.Label224.Size = New System.Drawing.Size(10, 13)
        Me.Label224.TabIndex = 14
        Me.Label224.Text = ""
        '
        'Label223
        '
        Me.Label223.AutoSize = True
        Me.Label223.Location = New System.Drawing.Point(1120, 11)
        Me.Label223.Name = "Label223"
        Me.Label223.Size = New System.Drawing.Size(10, 13)
        Me.Label223.TabIndex = 12
        Me.Label223.Text = ""
        '
        'Label221
        '
        Me.Label221.AutoSize = True
        Me.Label221.Location = New System.Drawing.Point(1018, 11)
        Me.Label221.Name = "Label221"
        Me.Label221.Size = New System.Drawing.Size(10, 13)
        Me.Label221.TabIndex = 10
        Me.Label221.Text = ""
        '
        'ComboBox75
        '
        Me.ComboBox75.FormattingEnabled = True
        Me.ComboBox75.Location = New System.Drawing.Point(832, 8)
        Me.ComboBox75.Name = "ComboBox75"
        Me.ComboBox75.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox75.TabIndex = 9
        Me.ComboBox75.Enabled = False
        '
        'Label220
        '
        Me.Label220.AutoSize = True
        Me.Label220.Location = New System.Drawing.Point(816, 11)
        Me.Label220.Name = "Label220"
        Me.Label220.Size = New System.Drawing.Size(10, 13)
        Me.Label220.TabIndex = 8
        Me.Label220.Text = ""
        '
        'ComboBox74
        '
        Me.ComboBox74.FormattingEnabled = True
        Me.ComboBox74.Location = New System.Drawing.Point(630, 8)
        Me.ComboBox74.Name = "ComboBox74"
        Me.ComboBox74.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox74.TabIndex = 7
        Me.ComboBox74.Enabled = False
        '
        'Label219
        '
        Me.Label219.AutoSize = True
        Me.Label219.Location = New System.Drawing.Point(614, 11)
        Me.Label219.Name = "Label219"
        Me.Label219.Size = New System.Drawing.Size(10, 13)
        Me.Label219.TabIndex = 6
        Me.Label219.Text = ""
        '
        'ComboBox73
        '
        Me.ComboBox73.FormattingEnabled = True
        Me.ComboBox73.Location = New System.Drawing.Point(428, 8)
        Me.ComboBox73.Name = "ComboBox73"
        Me.ComboBox73.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox73.TabIndex = 5
        Me.ComboBox73.Enabled = False
        '
        'Label218
        '
        Me.Label218.AutoSize = True
        Me.Label218.Location = New System.Drawing.Point(412, 11)
        Me.Label218.Name = "Label218"
        Me.Label218.Size = New System.Drawing.Size(10, 13)
        Me.Label218.TabIndex = 4
        Me.Label218.Text = ""
        '
        'ComboBox72
        '
        Me.ComboBox72.FormattingEnabled = True
        Me.ComboBox72.Location = New System.Drawing.Point(226, 8)
        Me.ComboBox72.Name = "ComboBox72"
        Me.ComboBox72.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox72.TabIndex = 3
        Me.ComboBox72.Enabled = False
        '
        'Label217
        '
        Me.Label217.AutoSize = True
        Me.Label217.Location = New System.Drawing.Point(210, 11)
        Me.Label217.Name = "Label217"
        Me.Label217.Size = New System.Drawing.Size(10, 13)
        Me.Label217.TabIndex = 2
        Me.Label217.Text = ""
        '
        'ComboBox71
        '
        Me.ComboBox71.FormattingEnabled = True
        Me.ComboBox71.Location = New System.Drawing.Point(24, 8)
        Me.ComboBox71.Name = "ComboBox71"
        Me.ComboBox71.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox71.TabIndex = 1
        Me.ComboBox71.Enabled = False
        '
        'Label216
        '
        Me.Label216.AutoSize = True
        Me.Label216.Location = New System.Drawing.Point(8, 11)
        Me.Label216.Name = "Label216"
        Me.Label216.Size = New System.Drawing.Size(10, 13)
        Me.Label216.TabIndex = 0
        Me.Label216.Text = ""
        '
        'Panel27
        '
        Me.Panel27.Controls.Add(Me.RadioButton58)
        Me.Panel27.Controls.Add(Me.RadioButton59)
        Me.Panel27.Controls.Add(Me.RadioButton60)
        Me.Panel27.Controls.Add(Me.RadioButton61)
        Me.Panel27.Controls.Add(Me.RadioButton62)
        Me.Panel27.Location = New System.Drawing.Point(1070, 37)
        Me.Panel27.Name = "Panel27"
        Me.Panel27.Size = New System.Drawing.Size(260, 33)
        Me.Panel27.TabIndex = 32
        '
        'RadioButton62
        '
        Me.RadioButton62.Location = New System.Drawing.Point(192, 8)
        Me.RadioButton62.Name = "RadioButton62"
        Me.RadioButton62.Size = New System.Drawing.Size(30, 17)
        Me.RadioButton62.TabIndex = 4
        Me.RadioButton62.Text = ""
        Me.RadioButton62.UseVisualStyleBackColor = True
        Me.RadioButton62.AutoSize = True
        Me.RadioButton62.Enabled = False
        '
        'RadioButton61
        '
        Me.RadioButton61.Location = New System.Drawing.Point(146, 8)
        Me.RadioButton61.Name = "RadioButton61"
        Me.RadioButton61.Size = New System.Drawing.Size(30, 17)
        Me.RadioButton61.TabIndex = 3
        Me.RadioButton61.Text = ""
        Me.RadioButton61.UseVisualStyleBackColor = True
        Me.RadioButton61.AutoSize = True
        Me.RadioButton61.Enabled = False
        '
        'RadioButton58
        '
        Me.RadioButton58.Location = New System.Drawing.Point(8, 8)
        Me.RadioButton58.Name = "RadioButton58"
        Me.RadioButton58.Size = New System.Drawing.Size(30, 17)
        Me.RadioButton58.TabIndex = 0
        Me.RadioButton58.Text = ""
        Me.RadioButton58.UseVisualStyleBackColor = True
        Me.RadioButton58.AutoSize = True
        Me.RadioButton58.Enabled = False
        '
        'RadioButton59
        '
        Me.RadioButton59.Location = New System.Drawing.Point(54, 8)
        Me.RadioButton59.Name = "RadioButton59"
        Me.RadioButton59.Size = New System.Drawing.Size(30, 17)
        Me.RadioButton59.TabIndex = 1
        Me.RadioButton59.Text = ""
        Me.RadioButton59.UseVisualStyleBackColor = True
        Me.RadioButton59.AutoSize = True
        Me.RadioButton59.Enabled = False
        '
        'RadioButton60
        '
        Me.RadioButton60.Location = New System.Drawing.Point(100, 8)
        Me.RadioButton60.Name = "RadioButton60"
        Me.RadioButton60.Size = New System.Drawing.Size(30, 17)
        Me.RadioButton60.TabIndex = 2
        Me.RadioButton60.Text = ""
        Me.RadioButton60.UseVisualStyleBackColor = True
        Me.RadioButton60.AutoSize = True
        Me.RadioButton60.Enabled = False
        '
        'Label229
        '
        Me.Label229.AutoSize = True
        Me.Label229.Location = New System.Drawing.Point(1044, 37)
        Me.Label229.Name = "Label229"
        Me.Label229.Size = New System.Drawing.Size(10, 13)
        Me.Label229.TabIndex = 31
        Me.Label229.Text = ""
        '
        'GroupBox50
        '
        Me.GroupBox50.Location = New System.Drawing.Point(524, 136)
        Me.GroupBox50.Name = "GroupBox50"
        Me.GroupBox50.Size = New System.Drawing.Size(500, 50)
        Me.GroupBox50.TabIndex = 36
        Me.GroupBox50.Text = ""
        '
        'Panel26
        '
        Me.Panel26.Location = New System.Drawing.Point(1116, 136)
        Me.Panel26.Name = "Panel26"
        Me.Panel26.Size = New System.Drawing.Size(60, 25)
        Me.Panel26.TabIndex = 38
        '
        'Button73
        '
        Me.Button73.Location = New System.Drawing.Point(864, 37)
        Me.Button73.Name = "Button73"
        Me.Button73.Size = New System.Drawing.Size(60, 25)
        Me.Button73.TabIndex = 26
        Me.Button73.Text = ""
        Me.Button73.UseVisualStyleBackColor = True
        Me.Button73.Enabled = False
        '
        'Label231
        '
        Me.Label231.AutoSize = True
        Me.Label231.Location = New System.Drawing.Point(292, 40)
        Me.Label231.Name = "Label231"
        Me.Label231.Size = New System.Drawing.Size(10, 13)
        Me.Label231.TabIndex = 19
        Me.Label231.Text = ""
        '
        'TextBox56
        '
        Me.TextBox56.Location = New System.Drawing.Point(166, 37)
        Me.TextBox56.Name = "TextBox56"
        Me.TextBox56.Size = New System.Drawing.Size(110, 20)
        Me.TextBox56.TabIndex = 18
        Me.TextBox56.Enabled = False
        '
        'Label230
        '
        Me.Label230.AutoSize = True
        Me.Label230.Location = New System.Drawing.Point(150, 40)
        Me.Label230.Name = "Label230"
        Me.Label230.Size = New System.Drawing.Size(10, 13)
        Me.Label230.TabIndex = 17
        Me.Label230.Text = ""
        '
        'TextBox55
        '
        Me.TextBox55.Location = New System.Drawing.Point(24, 37)
        Me.TextBox55.Name = "TextBox55"
        Me.TextBox55.Size = New System.Drawing.Size(110, 20)
        Me.TextBox55.TabIndex = 16
        Me.TextBox55.Enabled = False
        '
        'Label222
        '
        Me.Label222.AutoSize = True
        Me.Label222.Location = New System.Drawing.Point(8, 40)
        Me.Label222.Name = "Label222"
        Me.Label222.Size = New System.Drawing.Size(10, 13)
        Me.Label222.TabIndex = 15
        Me.Label222.Text = ""
        '
        'Button72
        '
        Me.Button72.Location = New System.Drawing.Point(788, 37)
        Me.Button72.Name = "Button72"
        Me.Button72.Size = New System.Drawing.Size(60, 25)
        Me.Button72.TabIndex = 25
        Me.Button72.Text = ""
        Me.Button72.UseVisualStyleBackColor = True
        Me.Button72.Enabled = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox3.Location = New System.Drawing.Point(1156, 194)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(200, 150)
        Me.PictureBox3.TabIndex = 42
        Me.PictureBox3.Enabled = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Location = New System.Drawing.Point(940, 194)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(200, 150)
        Me.PictureBox2.TabIndex = 41
        Me.PictureBox2.Enabled = False
        '
        'TextBox57
        '
        Me.TextBox57.Location = New System.Drawing.Point(308, 37)
        Me.TextBox57.Name = "TextBox57"
        Me.TextBox57.Size = New System.Drawing.Size(110, 20)
        Me.TextBox57.TabIndex = 20
        Me.TextBox57.Enabled = False
        '
        'ComboBox77
        '
        Me.ComboBox77.FormattingEnabled = True
        Me.ComboBox77.Location = New System.Drawing.Point(450, 37)
        Me.ComboBox77.Name = "ComboBox77"
        Me.ComboBox77.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox77.TabIndex = 22
        Me.ComboBox77.Enabled = False
        '
        'Label232
        '
        Me.Label232.AutoSize = True
        Me.Label232.Location = New System.Drawing.Point(434, 40)
        Me.Label232.Name = "Label232"
        Me.Label232.Size = New System.Drawing.Size(10, 13)
        Me.Label232.TabIndex = 21
        Me.Label232.Text = ""
        '
        'TabPage15
        '
        Me.TabPage15.Controls.Add(Me.Label233)
        Me.TabPage15.Controls.Add(Me.ComboBox78)
        Me.TabPage15.Controls.Add(Me.Label234)
        Me.TabPage15.Controls.Add(Me.ComboBox84)
        Me.TabPage15.Controls.Add(Me.Label235)
        Me.TabPage15.Controls.Add(Me.ComboBox83)
        Me.TabPage15.Controls.Add(Me.Label236)
        Me.TabPage15.Controls.Add(Me.ComboBox80)
        Me.TabPage15.Controls.Add(Me.Label238)
        Me.TabPage15.Controls.Add(Me.ComboBox81)
        Me.TabPage15.Controls.Add(Me.Label239)
        Me.TabPage15.Controls.Add(Me.ComboBox82)
        Me.TabPage15.Controls.Add(Me.Label240)
        Me.TabPage15.Controls.Add(Me.NumericUpDown2)
        Me.TabPage15.Controls.Add(Me.Label237)
        Me.TabPage15.Controls.Add(Me.ComboBox79)
        Me.TabPage15.Controls.Add(Me.Label256)
        Me.TabPage15.Controls.Add(Me.ComboBox90)
        Me.TabPage15.Controls.Add(Me.Label255)
        Me.TabPage15.Controls.Add(Me.ComboBox89)
        Me.TabPage15.Controls.Add(Me.Label257)
        Me.TabPage15.Controls.Add(Me.ComboBox91)
        Me.TabPage15.Controls.Add(Me.Button77)
        Me.TabPage15.Controls.Add(Me.Button81)
        Me.TabPage15.Controls.Add(Me.Button82)
        Me.TabPage15.Controls.Add(Me.Button83)
        Me.TabPage15.Controls.Add(Me.Panel36)
        Me.TabPage15.Controls.Add(Me.Panel37)
        Me.TabPage15.Controls.Add(Me.Panel42)
        Me.TabPage15.Controls.Add(Me.Label242)
        Me.TabPage15.Controls.Add(Me.ComboBox92)
        Me.TabPage15.Controls.Add(Me.Label243)
        Me.TabPage15.Controls.Add(Me.NumericUpDown3)
        Me.TabPage15.Controls.Add(Me.Label241)
        Me.TabPage15.Controls.Add(Me.TextBox58)
        Me.TabPage15.Controls.Add(Me.Label247)
        Me.TabPage15.Controls.Add(Me.ComboBox88)
        Me.TabPage15.Controls.Add(Me.Label248)
        Me.TabPage15.Controls.Add(Me.ComboBox85)
        Me.TabPage15.Controls.Add(Me.Label244)
        Me.TabPage15.Controls.Add(Me.TextBox60)
        Me.TabPage15.Controls.Add(Me.Label245)
        Me.TabPage15.Controls.Add(Me.TextBox61)
        Me.TabPage15.Controls.Add(Me.Label258)
        Me.TabPage15.Controls.Add(Me.TextBox59)
        Me.TabPage15.Controls.Add(Me.Label259)
        Me.TabPage15.Controls.Add(Me.ComboBox76)
        Me.TabPage15.Controls.Add(Me.Label246)
        Me.TabPage15.Controls.Add(Me.DateTimePicker16)
        Me.TabPage15.Controls.Add(Me.Button76)
        Me.TabPage15.Controls.Add(Me.Button80)
        Me.TabPage15.Controls.Add(Me.Label260)
        Me.TabPage15.Controls.Add(Me.Panel28)
        Me.TabPage15.Controls.Add(Me.PictureBox4)
        Me.TabPage15.Controls.Add(Me.Label249)
        Me.TabPage15.Controls.Add(Me.ComboBox94)
        Me.TabPage15.Controls.Add(Me.Label250)
        Me.TabPage15.Controls.Add(Me.ComboBox86)
        Me.TabPage15.Controls.Add(Me.Label251)
        Me.TabPage15.Controls.Add(Me.ComboBox87)
        Me.TabPage15.Controls.Add(Me.Label252)
        Me.TabPage15.Controls.Add(Me.DateTimePicker17)
        Me.TabPage15.Controls.Add(Me.Label253)
        Me.TabPage15.Controls.Add(Me.DateTimePicker18)
        Me.TabPage15.Controls.Add(Me.CheckBox6)
        Me.TabPage15.Controls.Add(Me.ComboBox93)
        Me.TabPage15.Controls.Add(Me.DateTimePicker22)
        Me.TabPage15.Controls.Add(Me.CheckBox7)
        Me.TabPage15.Controls.Add(Me.ComboBox95)
        Me.TabPage15.Controls.Add(Me.DateTimePicker23)
        Me.TabPage15.Controls.Add(Me.Button78)
        Me.TabPage15.Controls.Add(Me.Button84)
        Me.TabPage15.Controls.Add(Me.Button90)
        Me.TabPage15.Controls.Add(Me.CheckBox12)
        Me.TabPage15.Controls.Add(Me.Label254)
        Me.TabPage15.Controls.Add(Me.Panel29)
        Me.TabPage15.Controls.Add(Me.CheckBox8)
        Me.TabPage15.Controls.Add(Me.CheckBox9)
        Me.TabPage15.Controls.Add(Me.CheckBox10)
        Me.TabPage15.Controls.Add(Me.CheckBox11)
        Me.TabPage15.Controls.Add(Me.Label265)
        Me.TabPage15.Controls.Add(Me.TextBox62)
        Me.TabPage15.Controls.Add(Me.DataGridView15)
        Me.TabPage15.Controls.Add(Me.Orden_prioridad)
        Me.TabPage15.Controls.Add(Me.Button87)
        Me.TabPage15.Controls.Add(Me.Button88)
        Me.TabPage15.Controls.Add(Me.Label261)
        Me.TabPage15.Controls.Add(Me.Label262)
        Me.TabPage15.Controls.Add(Me.Label266)
        Me.TabPage15.Controls.Add(Me.Label267)
        Me.TabPage15.Controls.Add(Me.Label263)
        Me.TabPage15.Controls.Add(Me.Label264)
        Me.TabPage15.Controls.Add(Me.Label268)
        Me.TabPage15.Controls.Add(Me.Button74)
        Me.TabPage15.Controls.Add(Me.Button75)
        Me.TabPage15.Controls.Add(Me.Button79)
        Me.TabPage15.Controls.Add(Me.Button85)
        Me.TabPage15.Controls.Add(Me.Button86)
        Me.TabPage15.Controls.Add(Me.Button89)
        Me.TabPage15.Controls.Add(Me.Button95)
        Me.TabPage15.Controls.Add(Me.Button96)
        Me.TabPage15.Controls.Add(Me.DateTimePicker19)
        Me.TabPage15.Controls.Add(Me.NumericUpDown4)
        Me.TabPage15.Controls.Add(Me.DateTimePicker20)
        Me.TabPage15.Controls.Add(Me.NumericUpDown5)
        Me.TabPage15.Controls.Add(Me.DateTimePicker21)
        Me.TabPage15.Controls.Add(Me.NumericUpDown6)
        Me.TabPage15.Controls.Add(Me.Panel30)
        Me.TabPage15.Controls.Add(Me.Panel31)
        Me.TabPage15.Controls.Add(Me.Panel32)
        Me.TabPage15.Controls.Add(Me.Panel33)
        Me.TabPage15.Controls.Add(Me.Panel34)
        Me.TabPage15.Controls.Add(Me.Panel35)
        Me.TabPage15.Controls.Add(Me.Panel38)
        Me.TabPage15.Controls.Add(Me.Panel39)
        Me.TabPage15.Controls.Add(Me.Panel40)
        Me.TabPage15.Controls.Add(Me.Panel41)
        Me.TabPage15.Controls.Add(Me.DataGridView16)
        Me.TabPage15.AutoScroll = True
        Me.TabPage15.Name = "TabPage15"
        Me.TabPage15.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage15.Size = New System.Drawing.Size(1524, 829)
        Me.TabPage15.TabIndex = 11
        Me.TabPage15.Text = "Soportes"
        Me.TabPage15.UseVisualStyleBackColor = True
        '
        'Panel29
        '
        Me.Panel29.Controls.Add(Me.RadioButton63)
        Me.Panel29.Controls.Add(Me.RadioButton64)
        Me.Panel29.Controls.Add(Me.RadioButton65)
        Me.Panel29.Controls.Add(Me.RadioButton66)
        Me.Panel29.Controls.Add(Me.RadioButton67)
        Me.Panel29.Location = New System.Drawing.Point(409, 651)
        Me.Panel29.Name = "Panel29"
        Me.Panel29.Size = New System.Drawing.Size(260, 58)
        Me.Panel29.TabIndex = 75
        '
        'RadioButton67
        '
        Me.RadioButton67.Location = New System.Drawing.Point(112, 33)
        Me.RadioButton67.Name = "RadioButton67"
        Me.RadioButton67.Size = New System.Drawing.Size(66, 17)
        Me.RadioButton67.TabIndex = 4
        Me.RadioButton67.Text = "Spool"
        Me.RadioButton67.UseVisualStyleBackColor = True
        Me.RadioButton67.AutoSize = True
        '
        'RadioButton66
        '
        Me.RadioButton66.Location = New System.Drawing.Point(8, 33)
        Me.RadioButton66.Name = "RadioButton66"
        Me.RadioButton66.Size = New System.Drawing.Size(88, 17)
        Me.RadioButton66.TabIndex = 3
        Me.RadioButton66.Text = "Circuito"
        Me.RadioButton66.UseVisualStyleBackColor = True
        Me.RadioButton66.AutoSize = True
        '
        'RadioButton64
        '
        Me.RadioButton64.Location = New System.Drawing.Point(70, 8)
        Me.RadioButton64.Name = "RadioButton64"
        Me.RadioButton64.Size = New System.Drawing.Size(30, 17)
        Me.RadioButton64.TabIndex = 1
        Me.RadioButton64.Text = "Isométrico"
        Me.RadioButton64.UseVisualStyleBackColor = True
        Me.RadioButton64.AutoSize = True
        '
        'RadioButton63
        '
        Me.RadioButton63.Location = New System.Drawing.Point(8, 8)
        Me.RadioButton63.Name = "RadioButton63"
        Me.RadioButton63.Size = New System.Drawing.Size(66, 17)
        Me.RadioButton63.TabIndex = 0
        Me.RadioButton63.Text = "Todos"
        Me.RadioButton63.UseVisualStyleBackColor = True
        Me.RadioButton63.AutoSize = True
        '
        'RadioButton65
        '
        Me.RadioButton65.Location = New System.Drawing.Point(170, 8)
        Me.RadioButton65.Name = "RadioButton65"
        Me.RadioButton65.Size = New System.Drawing.Size(66, 17)
        Me.RadioButton65.TabIndex = 2
        Me.RadioButton65.Text = "Línea"
        Me.RadioButton65.UseVisualStyleBackColor = True
        Me.RadioButton65.AutoSize = True
        '
        'Panel31
        '
        Me.Panel31.Location = New System.Drawing.Point(814, 1088)
        Me.Panel31.Name = "Panel31"
        Me.Panel31.Size = New System.Drawing.Size(60, 25)
        Me.Panel31.TabIndex = 108
        '
        'Label246
        '
        Me.Label246.AutoSize = True
        Me.Label246.Location = New System.Drawing.Point(8, 131)
        Me.Label246.Name = "Label246"
        Me.Label246.Size = New System.Drawing.Size(44, 13)
        Me.Label246.TabIndex = 47
        Me.Label246.Text = "Fecha"
        '
        'Button75
        '
        Me.Button75.Location = New System.Drawing.Point(744, 985)
        Me.Button75.Name = "Button75"
        Me.Button75.Size = New System.Drawing.Size(60, 25)
        Me.Button75.TabIndex = 94
        Me.Button75.Text = ""
        Me.Button75.UseVisualStyleBackColor = True
        Me.Button75.Enabled = False
        '
        'Panel30
        '
        Me.Panel30.Location = New System.Drawing.Point(738, 1088)
        Me.Panel30.Name = "Panel30"
        Me.Panel30.Size = New System.Drawing.Size(60, 25)
        Me.Panel30.TabIndex = 107
        '
        'Button79
        '
        Me.Button79.Location = New System.Drawing.Point(820, 985)
        Me.Button79.Name = "Button79"
        Me.Button79.Size = New System.Drawing.Size(60, 25)
        Me.Button79.TabIndex = 95
        Me.Button79.Text = ""
        Me.Button79.UseVisualStyleBackColor = True
        Me.Button79.Enabled = False
        '
        'Label254
        '
        Me.Label254.AutoSize = True
        Me.Label254.Location = New System.Drawing.Point(383, 651)
        Me.Label254.Name = "Label254"
        Me.Label254.Size = New System.Drawing.Size(10, 13)
        Me.Label254.TabIndex = 74
        Me.Label254.Text = ""
        '
        'ComboBox87
        '
        Me.ComboBox87.FormattingEnabled = True
        Me.ComboBox87.Location = New System.Drawing.Point(647, 589)
        Me.ComboBox87.Name = "ComboBox87"
        Me.ComboBox87.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox87.TabIndex = 59
        '
        'Label253
        '
        Me.Label253.AutoSize = True
        Me.Label253.Location = New System.Drawing.Point(1199, 592)
        Me.Label253.Name = "Label253"
        Me.Label253.Size = New System.Drawing.Size(81, 13)
        Me.Label253.TabIndex = 62
        Me.Label253.Text = "Fecha real"
        '
        'ComboBox86
        '
        Me.ComboBox86.FormattingEnabled = True
        Me.ComboBox86.Location = New System.Drawing.Point(404, 589)
        Me.ComboBox86.Name = "ComboBox86"
        Me.ComboBox86.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox86.TabIndex = 57
        '
        'DateTimePicker17
        '
        Me.DateTimePicker17.Location = New System.Drawing.Point(963, 589)
        Me.DateTimePicker17.Name = "DateTimePicker17"
        Me.DateTimePicker17.Size = New System.Drawing.Size(220, 20)
        Me.DateTimePicker17.TabIndex = 61
        '
        'Label252
        '
        Me.Label252.AutoSize = True
        Me.Label252.Location = New System.Drawing.Point(833, 592)
        Me.Label252.Name = "Label252"
        Me.Label252.Size = New System.Drawing.Size(124, 13)
        Me.Label252.TabIndex = 60
        Me.Label252.Text = "Fecha programada"
        '
        'Button78
        '
        Me.Button78.Location = New System.Drawing.Point(1126, 618)
        Me.Button78.Name = "Button78"
        Me.Button78.Size = New System.Drawing.Size(102, 25)
        Me.Button78.TabIndex = 70
        Me.Button78.Text = "Crear orden"
        Me.Button78.UseVisualStyleBackColor = True
        '
        'Label251
        '
        Me.Label251.AutoSize = True
        Me.Label251.Location = New System.Drawing.Point(590, 592)
        Me.Label251.Name = "Label251"
        Me.Label251.Size = New System.Drawing.Size(51, 13)
        Me.Label251.TabIndex = 58
        Me.Label251.Text = "Tubero"
        '
        'Label250
        '
        Me.Label250.AutoSize = True
        Me.Label250.Location = New System.Drawing.Point(332, 592)
        Me.Label250.Name = "Label250"
        Me.Label250.Size = New System.Drawing.Size(66, 13)
        Me.Label250.TabIndex = 56
        Me.Label250.Text = "Soldador"
        '
        'Label249
        '
        Me.Label249.AutoSize = True
        Me.Label249.Location = New System.Drawing.Point(8, 592)
        Me.Label249.Name = "Label249"
        Me.Label249.Size = New System.Drawing.Size(132, 13)
        Me.Label249.TabIndex = 54
        Me.Label249.Text = "Orden fabricación"
        '
        'ComboBox85
        '
        Me.ComboBox85.FormattingEnabled = True
        Me.ComboBox85.Location = New System.Drawing.Point(382, 99)
        Me.ComboBox85.Name = "ComboBox85"
        Me.ComboBox85.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox85.TabIndex = 38
        '
        'Button76
        '
        Me.Button76.Location = New System.Drawing.Point(294, 128)
        Me.Button76.Name = "Button76"
        Me.Button76.Size = New System.Drawing.Size(131, 25)
        Me.Button76.TabIndex = 49
        Me.Button76.Text = "Guardar soporte"
        Me.Button76.UseVisualStyleBackColor = True
        '
        'Panel28
        '
        Me.Panel28.AutoScroll = True
        Me.Panel28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel28.Location = New System.Drawing.Point(8, 161)
        Me.Panel28.Name = "Panel28"
        Me.Panel28.Size = New System.Drawing.Size(900, 420)
        Me.Panel28.TabIndex = 52
        '
        'Label243
        '
        Me.Label243.AutoSize = True
        Me.Label243.Location = New System.Drawing.Point(972, 69)
        Me.Label243.Name = "Label243"
        Me.Label243.Size = New System.Drawing.Size(66, 13)
        Me.Label243.TabIndex = 31
        Me.Label243.Text = "Revisión"
        '
        'ComboBox83
        '
        Me.ComboBox83.FormattingEnabled = True
        Me.ComboBox83.Location = New System.Drawing.Point(727, 8)
        Me.ComboBox83.Name = "ComboBox83"
        Me.ComboBox83.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox83.TabIndex = 5
        '
        'Label242
        '
        Me.Label242.AutoSize = True
        Me.Label242.Location = New System.Drawing.Point(721, 69)
        Me.Label242.Name = "Label242"
        Me.Label242.Size = New System.Drawing.Size(59, 13)
        Me.Label242.TabIndex = 29
        Me.Label242.Text = "Soporte"
        '
        'Panel32
        '
        Me.Panel32.Location = New System.Drawing.Point(890, 1088)
        Me.Panel32.Name = "Panel32"
        Me.Panel32.Size = New System.Drawing.Size(60, 25)
        Me.Panel32.TabIndex = 109
        '
        'Label248
        '
        Me.Label248.AutoSize = True
        Me.Label248.Location = New System.Drawing.Point(295, 102)
        Me.Label248.Name = "Label248"
        Me.Label248.Size = New System.Drawing.Size(81, 13)
        Me.Label248.TabIndex = 37
        Me.Label248.Text = "Delegación"
        '
        'ComboBox84
        '
        Me.ComboBox84.FormattingEnabled = True
        Me.ComboBox84.Location = New System.Drawing.Point(396, 8)
        Me.ComboBox84.Name = "ComboBox84"
        Me.ComboBox84.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox84.TabIndex = 3
        '
        'Button77
        '
        Me.Button77.Location = New System.Drawing.Point(8, 66)
        Me.Button77.Name = "Button77"
        Me.Button77.Size = New System.Drawing.Size(182, 25)
        Me.Button77.TabIndex = 22
        Me.Button77.Text = "Crear soporte standard"
        Me.Button77.UseVisualStyleBackColor = True
        '
        'PictureBox4
        '
        Me.PictureBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox4.Location = New System.Drawing.Point(924, 161)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(300, 300)
        Me.PictureBox4.TabIndex = 53
        '
        'Label241
        '
        Me.Label241.AutoSize = True
        Me.Label241.Location = New System.Drawing.Point(1130, 69)
        Me.Label241.Name = "Label241"
        Me.Label241.Size = New System.Drawing.Size(10, 13)
        Me.Label241.TabIndex = 33
        Me.Label241.Text = ""
        '
        'TextBox58
        '
        Me.TextBox58.Location = New System.Drawing.Point(1146, 66)
        Me.TextBox58.Name = "TextBox58"
        Me.TextBox58.Size = New System.Drawing.Size(110, 20)
        Me.TextBox58.TabIndex = 34
        Me.TextBox58.Enabled = False
        '
        'ComboBox76
        '
        Me.ComboBox76.FormattingEnabled = True
        Me.ComboBox76.Location = New System.Drawing.Point(1144, 99)
        Me.ComboBox76.Name = "ComboBox76"
        Me.ComboBox76.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox76.TabIndex = 46
        '
        'Button74
        '
        Me.Button74.Location = New System.Drawing.Point(668, 985)
        Me.Button74.Name = "Button74"
        Me.Button74.Size = New System.Drawing.Size(60, 25)
        Me.Button74.TabIndex = 93
        Me.Button74.Text = ""
        Me.Button74.UseVisualStyleBackColor = True
        Me.Button74.Enabled = False
        '
        'DateTimePicker16
        '
        Me.DateTimePicker16.Location = New System.Drawing.Point(58, 128)
        Me.DateTimePicker16.Name = "DateTimePicker16"
        Me.DateTimePicker16.Size = New System.Drawing.Size(220, 20)
        Me.DateTimePicker16.TabIndex = 48
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.Location = New System.Drawing.Point(404, 37)
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.Size = New System.Drawing.Size(70, 20)
        Me.NumericUpDown2.TabIndex = 13
        '
        'Label233
        '
        Me.Label233.AutoSize = True
        Me.Label233.Location = New System.Drawing.Point(8, 11)
        Me.Label233.Name = "Label233"
        Me.Label233.Size = New System.Drawing.Size(124, 13)
        Me.Label233.TabIndex = 0
        Me.Label233.Text = "Soporte standard"
        '
        'Label234
        '
        Me.Label234.AutoSize = True
        Me.Label234.Location = New System.Drawing.Point(324, 11)
        Me.Label234.Name = "Label234"
        Me.Label234.Size = New System.Drawing.Size(66, 13)
        Me.Label234.TabIndex = 2
        Me.Label234.Text = "Variante"
        '
        'Label235
        '
        Me.Label235.AutoSize = True
        Me.Label235.Location = New System.Drawing.Point(582, 11)
        Me.Label235.Name = "Label235"
        Me.Label235.Size = New System.Drawing.Size(139, 13)
        Me.Label235.TabIndex = 4
        Me.Label235.Text = "Diámetro principal"
        '
        'ComboBox78
        '
        Me.ComboBox78.FormattingEnabled = True
        Me.ComboBox78.Location = New System.Drawing.Point(138, 8)
        Me.ComboBox78.Name = "ComboBox78"
        Me.ComboBox78.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox78.TabIndex = 1
        '
        'Label236
        '
        Me.Label236.AutoSize = True
        Me.Label236.Location = New System.Drawing.Point(913, 11)
        Me.Label236.Name = "Label236"
        Me.Label236.Size = New System.Drawing.Size(81, 13)
        Me.Label236.TabIndex = 6
        Me.Label236.Text = "Índice"
        '
        'ComboBox80
        '
        Me.ComboBox80.FormattingEnabled = True
        Me.ComboBox80.Location = New System.Drawing.Point(1000, 8)
        Me.ComboBox80.Name = "ComboBox80"
        Me.ComboBox80.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox80.TabIndex = 7
        '
        'Label238
        '
        Me.Label238.AutoSize = True
        Me.Label238.Location = New System.Drawing.Point(1186, 11)
        Me.Label238.Name = "Label238"
        Me.Label238.Size = New System.Drawing.Size(44, 13)
        Me.Label238.TabIndex = 8
        Me.Label238.Text = "Clase"
        '
        'ComboBox81
        '
        Me.ComboBox81.FormattingEnabled = True
        Me.ComboBox81.Location = New System.Drawing.Point(1236, 8)
        Me.ComboBox81.Name = "ComboBox81"
        Me.ComboBox81.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox81.TabIndex = 9
        '
        'Label239
        '
        Me.Label239.AutoSize = True
        Me.Label239.Location = New System.Drawing.Point(8, 40)
        Me.Label239.Name = "Label239"
        Me.Label239.Size = New System.Drawing.Size(132, 13)
        Me.Label239.TabIndex = 10
        Me.Label239.Text = "Revisión standard"
        '
        'ComboBox82
        '
        Me.ComboBox82.FormattingEnabled = True
        Me.ComboBox82.Location = New System.Drawing.Point(146, 37)
        Me.ComboBox82.Name = "ComboBox82"
        Me.ComboBox82.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox82.TabIndex = 11
        '
        'Label240
        '
        Me.Label240.AutoSize = True
        Me.Label240.Location = New System.Drawing.Point(332, 40)
        Me.Label240.Name = "Label240"
        Me.Label240.Size = New System.Drawing.Size(66, 13)
        Me.Label240.TabIndex = 12
        Me.Label240.Text = "Revisión"
        '
        'Panel33
        '
        Me.Panel33.Controls.Add(Me.RadioButton68)
        Me.Panel33.Controls.Add(Me.RadioButton69)
        Me.Panel33.Location = New System.Drawing.Point(966, 1088)
        Me.Panel33.Name = "Panel33"
        Me.Panel33.Size = New System.Drawing.Size(260, 33)
        Me.Panel33.TabIndex = 110
        '
        'RadioButton68
        '
        Me.RadioButton68.Location = New System.Drawing.Point(8, 8)
        Me.RadioButton68.Name = "RadioButton68"
        Me.RadioButton68.Size = New System.Drawing.Size(30, 17)
        Me.RadioButton68.TabIndex = 0
        Me.RadioButton68.Text = ""
        Me.RadioButton68.UseVisualStyleBackColor = True
        Me.RadioButton68.AutoSize = True
        Me.RadioButton68.Enabled = False
        '
        'RadioButton69
        '
        Me.RadioButton69.Location = New System.Drawing.Point(54, 8)
        Me.RadioButton69.Name = "RadioButton69"
        Me.RadioButton69.Size = New System.Drawing.Size(30, 17)
        Me.RadioButton69.TabIndex = 1
        Me.RadioButton69.Text = ""
        Me.RadioButton69.UseVisualStyleBackColor = True
        Me.RadioButton69.AutoSize = True
        Me.RadioButton69.Enabled = False
        '
        'DataGridView15
        '
        Me.DataGridView15.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView15.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView15.Location = New System.Drawing.Point(8, 717)
        Me.DataGridView15.Name = "DataGridView15"
        Me.DataGridView15.Size = New System.Drawing.Size(1490, 260)
        Me.DataGridView15.TabIndex = 82
        '
        'Label247
        '
        Me.Label247.AutoSize = True
        Me.Label247.Location = New System.Drawing.Point(8, 102)
        Me.Label247.Name = "Label247"
        Me.Label247.Size = New System.Drawing.Size(95, 13)
        Me.Label247.TabIndex = 35
        Me.Label247.Text = "Código unión"
        '
        'ComboBox88
        '
        Me.ComboBox88.FormattingEnabled = True
        Me.ComboBox88.Location = New System.Drawing.Point(109, 99)
        Me.ComboBox88.Name = "ComboBox88"
        Me.ComboBox88.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox88.TabIndex = 36
        '
        'Label245
        '
        Me.Label245.AutoSize = True
        Me.Label245.Location = New System.Drawing.Point(710, 102)
        Me.Label245.Name = "Label245"
        Me.Label245.Size = New System.Drawing.Size(10, 13)
        Me.Label245.TabIndex = 41
        Me.Label245.Text = ""
        '
        'TextBox61
        '
        Me.TextBox61.Location = New System.Drawing.Point(726, 99)
        Me.TextBox61.Name = "TextBox61"
        Me.TextBox61.Size = New System.Drawing.Size(110, 20)
        Me.TextBox61.TabIndex = 42
        Me.TextBox61.Enabled = False
        '
        'Label244
        '
        Me.Label244.AutoSize = True
        Me.Label244.Location = New System.Drawing.Point(568, 102)
        Me.Label244.Name = "Label244"
        Me.Label244.Size = New System.Drawing.Size(10, 13)
        Me.Label244.TabIndex = 39
        Me.Label244.Text = ""
        '
        'TextBox60
        '
        Me.TextBox60.Location = New System.Drawing.Point(584, 99)
        Me.TextBox60.Name = "TextBox60"
        Me.TextBox60.Size = New System.Drawing.Size(110, 20)
        Me.TextBox60.TabIndex = 40
        Me.TextBox60.Enabled = False
        '
        'ComboBox79
        '
        Me.ComboBox79.FormattingEnabled = True
        Me.ComboBox79.Location = New System.Drawing.Point(506, 37)
        Me.ComboBox79.Name = "ComboBox79"
        Me.ComboBox79.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox79.TabIndex = 15
        Me.ComboBox79.Enabled = False
        '
        'Label237
        '
        Me.Label237.AutoSize = True
        Me.Label237.Location = New System.Drawing.Point(490, 40)
        Me.Label237.Name = "Label237"
        Me.Label237.Size = New System.Drawing.Size(10, 13)
        Me.Label237.TabIndex = 14
        Me.Label237.Text = ""
        '
        'ComboBox90
        '
        Me.ComboBox90.FormattingEnabled = True
        Me.ComboBox90.Location = New System.Drawing.Point(708, 37)
        Me.ComboBox90.Name = "ComboBox90"
        Me.ComboBox90.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox90.TabIndex = 17
        Me.ComboBox90.Enabled = False
        '
        'Label256
        '
        Me.Label256.AutoSize = True
        Me.Label256.Location = New System.Drawing.Point(692, 40)
        Me.Label256.Name = "Label256"
        Me.Label256.Size = New System.Drawing.Size(10, 13)
        Me.Label256.TabIndex = 16
        Me.Label256.Text = ""
        '
        'Panel34
        '
        Me.Panel34.Location = New System.Drawing.Point(1242, 1088)
        Me.Panel34.Name = "Panel34"
        Me.Panel34.Size = New System.Drawing.Size(60, 25)
        Me.Panel34.TabIndex = 111
        '
        'ComboBox92
        '
        Me.ComboBox92.FormattingEnabled = True
        Me.ComboBox92.Location = New System.Drawing.Point(786, 66)
        Me.ComboBox92.Name = "ComboBox92"
        Me.ComboBox92.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox92.TabIndex = 30
        '
        'NumericUpDown3
        '
        Me.NumericUpDown3.Location = New System.Drawing.Point(1044, 66)
        Me.NumericUpDown3.Name = "NumericUpDown3"
        Me.NumericUpDown3.Size = New System.Drawing.Size(70, 20)
        Me.NumericUpDown3.TabIndex = 32
        '
        'Label258
        '
        Me.Label258.AutoSize = True
        Me.Label258.Location = New System.Drawing.Point(852, 102)
        Me.Label258.Name = "Label258"
        Me.Label258.Size = New System.Drawing.Size(73, 13)
        Me.Label258.TabIndex = 43
        Me.Label258.Text = "Peso (kg)"
        '
        'Label259
        '
        Me.Label259.AutoSize = True
        Me.Label259.Location = New System.Drawing.Point(1057, 102)
        Me.Label259.Name = "Label259"
        Me.Label259.Size = New System.Drawing.Size(81, 13)
        Me.Label259.TabIndex = 45
        Me.Label259.Text = "Ingeniería"
        '
        'TextBox59
        '
        Me.TextBox59.Location = New System.Drawing.Point(931, 99)
        Me.TextBox59.Name = "TextBox59"
        Me.TextBox59.Size = New System.Drawing.Size(110, 20)
        Me.TextBox59.TabIndex = 44
        '
        'Button83
        '
        Me.Button83.Location = New System.Drawing.Point(552, 66)
        Me.Button83.Name = "Button83"
        Me.Button83.Size = New System.Drawing.Size(153, 25)
        Me.Button83.TabIndex = 25
        Me.Button83.Text = "Descargar imágenes"
        Me.Button83.UseVisualStyleBackColor = True
        '
        'Button82
        '
        Me.Button82.Location = New System.Drawing.Point(390, 66)
        Me.Button82.Name = "Button82"
        Me.Button82.Size = New System.Drawing.Size(146, 25)
        Me.Button82.TabIndex = 24
        Me.Button82.Text = "Imprimir planilla"
        Me.Button82.UseVisualStyleBackColor = True
        '
        'ComboBox91
        '
        Me.ComboBox91.FormattingEnabled = True
        Me.ComboBox91.Location = New System.Drawing.Point(1175, 37)
        Me.ComboBox91.Name = "ComboBox91"
        Me.ComboBox91.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox91.TabIndex = 21
        Me.ComboBox91.Enabled = False
        '
        'Label257
        '
        Me.Label257.AutoSize = True
        Me.Label257.Location = New System.Drawing.Point(1159, 40)
        Me.Label257.Name = "Label257"
        Me.Label257.Size = New System.Drawing.Size(10, 13)
        Me.Label257.TabIndex = 20
        Me.Label257.Text = ""
        '
        'Button81
        '
        Me.Button81.Location = New System.Drawing.Point(206, 66)
        Me.Button81.Name = "Button81"
        Me.Button81.Size = New System.Drawing.Size(168, 25)
        Me.Button81.TabIndex = 23
        Me.Button81.Text = "Plantilla: diámetros"
        Me.Button81.UseVisualStyleBackColor = True
        '
        'Button80
        '
        Me.Button80.Location = New System.Drawing.Point(441, 128)
        Me.Button80.Name = "Button80"
        Me.Button80.Size = New System.Drawing.Size(146, 25)
        Me.Button80.TabIndex = 50
        Me.Button80.Text = "Dibujar elementos"
        Me.Button80.UseVisualStyleBackColor = True
        '
        'ComboBox89
        '
        Me.ComboBox89.FormattingEnabled = True
        Me.ComboBox89.Location = New System.Drawing.Point(973, 37)
        Me.ComboBox89.Name = "ComboBox89"
        Me.ComboBox89.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox89.TabIndex = 19
        '
        'Label255
        '
        Me.Label255.AutoSize = True
        Me.Label255.Location = New System.Drawing.Point(894, 40)
        Me.Label255.Name = "Label255"
        Me.Label255.Size = New System.Drawing.Size(73, 13)
        Me.Label255.TabIndex = 18
        Me.Label255.Text = "Prioridad"
        '
        'Label260
        '
        Me.Label260.AutoSize = True
        Me.Label260.Location = New System.Drawing.Point(603, 128)
        Me.Label260.Name = "Label260"
        Me.Label260.Size = New System.Drawing.Size(10, 13)
        Me.Label260.TabIndex = 51
        Me.Label260.Text = ""
        '
        'Panel35
        '
        Me.Panel35.Location = New System.Drawing.Point(1318, 1088)
        Me.Panel35.Name = "Panel35"
        Me.Panel35.Size = New System.Drawing.Size(60, 25)
        Me.Panel35.TabIndex = 112
        '
        'Orden_prioridad
        '
        Me.Orden_prioridad.Location = New System.Drawing.Point(8, 985)
        Me.Orden_prioridad.Name = "Orden_prioridad"
        Me.Orden_prioridad.Size = New System.Drawing.Size(250, 95)
        Me.Orden_prioridad.TabIndex = 83
        '
        'Label266
        '
        Me.Label266.AutoSize = True
        Me.Label266.Location = New System.Drawing.Point(538, 985)
        Me.Label266.Name = "Label266"
        Me.Label266.Size = New System.Drawing.Size(10, 13)
        Me.Label266.TabIndex = 88
        Me.Label266.Text = ""
        '
        'Label267
        '
        Me.Label267.AutoSize = True
        Me.Label267.Location = New System.Drawing.Point(564, 985)
        Me.Label267.Name = "Label267"
        Me.Label267.Size = New System.Drawing.Size(10, 13)
        Me.Label267.TabIndex = 89
        Me.Label267.Text = ""
        '
        'Button85
        '
        Me.Button85.Location = New System.Drawing.Point(896, 985)
        Me.Button85.Name = "Button85"
        Me.Button85.Size = New System.Drawing.Size(60, 25)
        Me.Button85.TabIndex = 96
        Me.Button85.Text = ""
        Me.Button85.UseVisualStyleBackColor = True
        Me.Button85.Enabled = False
        '
        'Button86
        '
        Me.Button86.Location = New System.Drawing.Point(972, 985)
        Me.Button86.Name = "Button86"
        Me.Button86.Size = New System.Drawing.Size(60, 25)
        Me.Button86.TabIndex = 97
        Me.Button86.Text = ""
        Me.Button86.UseVisualStyleBackColor = True
        Me.Button86.Enabled = False
        '
        'Button84
        '
        Me.Button84.Location = New System.Drawing.Point(1244, 618)
        Me.Button84.Name = "Button84"
        Me.Button84.Size = New System.Drawing.Size(90, 25)
        Me.Button84.TabIndex = 71
        Me.Button84.Text = "Terminado"
        Me.Button84.UseVisualStyleBackColor = True
        '
        'DateTimePicker18
        '
        Me.DateTimePicker18.Location = New System.Drawing.Point(1286, 589)
        Me.DateTimePicker18.Name = "DateTimePicker18"
        Me.DateTimePicker18.Size = New System.Drawing.Size(220, 20)
        Me.DateTimePicker18.TabIndex = 63
        '
        'Label261
        '
        Me.Label261.AutoSize = True
        Me.Label261.Location = New System.Drawing.Point(486, 985)
        Me.Label261.Name = "Label261"
        Me.Label261.Size = New System.Drawing.Size(10, 13)
        Me.Label261.TabIndex = 86
        Me.Label261.Text = ""
        '
        'Button88
        '
        Me.Button88.Location = New System.Drawing.Point(380, 985)
        Me.Button88.Name = "Button88"
        Me.Button88.Size = New System.Drawing.Size(90, 25)
        Me.Button88.TabIndex = 85
        Me.Button88.Text = "Bajar"
        Me.Button88.UseVisualStyleBackColor = True
        '
        'Button87
        '
        Me.Button87.Location = New System.Drawing.Point(274, 985)
        Me.Button87.Name = "Button87"
        Me.Button87.Size = New System.Drawing.Size(90, 25)
        Me.Button87.TabIndex = 84
        Me.Button87.Text = "Subir"
        Me.Button87.UseVisualStyleBackColor = True
        '
        'DateTimePicker21
        '
        Me.DateTimePicker21.Location = New System.Drawing.Point(416, 1088)
        Me.DateTimePicker21.Name = "DateTimePicker21"
        Me.DateTimePicker21.Size = New System.Drawing.Size(220, 20)
        Me.DateTimePicker21.TabIndex = 105
        Me.DateTimePicker21.Enabled = False
        '
        'NumericUpDown6
        '
        Me.NumericUpDown6.Location = New System.Drawing.Point(652, 1088)
        Me.NumericUpDown6.Name = "NumericUpDown6"
        Me.NumericUpDown6.Size = New System.Drawing.Size(70, 20)
        Me.NumericUpDown6.TabIndex = 106
        Me.NumericUpDown6.Enabled = False
        '
        'DateTimePicker20
        '
        Me.DateTimePicker20.Location = New System.Drawing.Point(94, 1088)
        Me.DateTimePicker20.Name = "DateTimePicker20"
        Me.DateTimePicker20.Size = New System.Drawing.Size(220, 20)
        Me.DateTimePicker20.TabIndex = 103
        Me.DateTimePicker20.Enabled = False
        '
        'NumericUpDown5
        '
        Me.NumericUpDown5.Location = New System.Drawing.Point(330, 1088)
        Me.NumericUpDown5.Name = "NumericUpDown5"
        Me.NumericUpDown5.Size = New System.Drawing.Size(70, 20)
        Me.NumericUpDown5.TabIndex = 104
        Me.NumericUpDown5.Enabled = False
        '
        'DateTimePicker19
        '
        Me.DateTimePicker19.Location = New System.Drawing.Point(1276, 985)
        Me.DateTimePicker19.Name = "DateTimePicker19"
        Me.DateTimePicker19.Size = New System.Drawing.Size(220, 20)
        Me.DateTimePicker19.TabIndex = 101
        Me.DateTimePicker19.Enabled = False
        '
        'NumericUpDown4
        '
        Me.NumericUpDown4.Location = New System.Drawing.Point(8, 1088)
        Me.NumericUpDown4.Name = "NumericUpDown4"
        Me.NumericUpDown4.Size = New System.Drawing.Size(70, 20)
        Me.NumericUpDown4.TabIndex = 102
        Me.NumericUpDown4.Enabled = False
        '
        'Button89
        '
        Me.Button89.Location = New System.Drawing.Point(1048, 985)
        Me.Button89.Name = "Button89"
        Me.Button89.Size = New System.Drawing.Size(60, 25)
        Me.Button89.TabIndex = 98
        Me.Button89.Text = ""
        Me.Button89.UseVisualStyleBackColor = True
        Me.Button89.Enabled = False
        '
        'DataGridView16
        '
        Me.DataGridView16.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView16.Location = New System.Drawing.Point(436, 1129)
        Me.DataGridView16.Name = "DataGridView16"
        Me.DataGridView16.Size = New System.Drawing.Size(700, 160)
        Me.DataGridView16.TabIndex = 117
        Me.DataGridView16.Enabled = False
        '
        'Button90
        '
        Me.Button90.Location = New System.Drawing.Point(8, 651)
        Me.Button90.Name = "Button90"
        Me.Button90.Size = New System.Drawing.Size(204, 25)
        Me.Button90.TabIndex = 72
        Me.Button90.Text = "Terminado e inspeccionado"
        Me.Button90.UseVisualStyleBackColor = True
        '
        'CheckBox7
        '
        Me.CheckBox7.Location = New System.Drawing.Point(600, 618)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(88, 17)
        Me.CheckBox7.TabIndex = 67
        Me.CheckBox7.Text = "Líquidos"
        Me.CheckBox7.UseVisualStyleBackColor = True
        Me.CheckBox7.AutoSize = True
        '
        'CheckBox6
        '
        Me.CheckBox6.Location = New System.Drawing.Point(8, 618)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(154, 17)
        Me.CheckBox6.TabIndex = 64
        Me.CheckBox6.Text = "Inspección visual"
        Me.CheckBox6.UseVisualStyleBackColor = True
        Me.CheckBox6.AutoSize = True
        '
        'ComboBox94
        '
        Me.ComboBox94.FormattingEnabled = True
        Me.ComboBox94.Location = New System.Drawing.Point(146, 589)
        Me.ComboBox94.Name = "ComboBox94"
        Me.ComboBox94.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox94.TabIndex = 55
        '
        'Panel36
        '
        Me.Panel36.Controls.Add(Me.Button91)
        Me.Panel36.Controls.Add(Me.Button93)
        Me.Panel36.AutoScroll = True
        Me.Panel36.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel36.Location = New System.Drawing.Point(18, 171)
        Me.Panel36.Name = "Panel36"
        Me.Panel36.Size = New System.Drawing.Size(320, 260)
        Me.Panel36.TabIndex = 26
        Me.Panel36.Visible = False
        '
        'Panel37
        '
        Me.Panel37.Controls.Add(Me.ComboBox96)
        Me.Panel37.Controls.Add(Me.Button99)
        Me.Panel37.Controls.Add(Me.Button92)
        Me.Panel37.Controls.Add(Me.Button94)
        Me.Panel37.AutoScroll = True
        Me.Panel37.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel37.Location = New System.Drawing.Point(18, 171)
        Me.Panel37.Name = "Panel37"
        Me.Panel37.Size = New System.Drawing.Size(420, 260)
        Me.Panel37.TabIndex = 27
        Me.Panel37.Visible = False
        '
        'Button92
        '
        Me.Button92.Location = New System.Drawing.Point(8, 41)
        Me.Button92.Name = "Button92"
        Me.Button92.Size = New System.Drawing.Size(146, 25)
        Me.Button92.TabIndex = 2
        Me.Button92.Text = "Guardar elementos"
        Me.Button92.UseVisualStyleBackColor = True
        '
        'Button91
        '
        Me.Button91.Location = New System.Drawing.Point(8, 8)
        Me.Button91.Name = "Button91"
        Me.Button91.Size = New System.Drawing.Size(90, 25)
        Me.Button91.TabIndex = 0
        Me.Button91.Text = "Siguiente"
        Me.Button91.UseVisualStyleBackColor = True
        '
        'Button93
        '
        Me.Button93.Location = New System.Drawing.Point(114, 8)
        Me.Button93.Name = "Button93"
        Me.Button93.Size = New System.Drawing.Size(90, 25)
        Me.Button93.TabIndex = 1
        Me.Button93.Text = "Cancelar"
        Me.Button93.UseVisualStyleBackColor = True
        '
        'Button94
        '
        Me.Button94.Location = New System.Drawing.Point(170, 41)
        Me.Button94.Name = "Button94"
        Me.Button94.Size = New System.Drawing.Size(90, 25)
        Me.Button94.TabIndex = 3
        Me.Button94.Text = "Cancelar"
        Me.Button94.UseVisualStyleBackColor = True
        '
        'ComboBox95
        '
        Me.ComboBox95.FormattingEnabled = True
        Me.ComboBox95.Location = New System.Drawing.Point(704, 618)
        Me.ComboBox95.Name = "ComboBox95"
        Me.ComboBox95.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox95.TabIndex = 68
        '
        'ComboBox93
        '
        Me.ComboBox93.FormattingEnabled = True
        Me.ComboBox93.Location = New System.Drawing.Point(178, 618)
        Me.ComboBox93.Name = "ComboBox93"
        Me.ComboBox93.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox93.TabIndex = 65
        '
        'DateTimePicker23
        '
        Me.DateTimePicker23.Location = New System.Drawing.Point(890, 618)
        Me.DateTimePicker23.Name = "DateTimePicker23"
        Me.DateTimePicker23.Size = New System.Drawing.Size(220, 20)
        Me.DateTimePicker23.TabIndex = 69
        '
        'DateTimePicker22
        '
        Me.DateTimePicker22.Location = New System.Drawing.Point(364, 618)
        Me.DateTimePicker22.Name = "DateTimePicker22"
        Me.DateTimePicker22.Size = New System.Drawing.Size(220, 20)
        Me.DateTimePicker22.TabIndex = 66
        '
        'Panel38
        '
        Me.Panel38.Location = New System.Drawing.Point(1394, 1088)
        Me.Panel38.Name = "Panel38"
        Me.Panel38.Size = New System.Drawing.Size(60, 25)
        Me.Panel38.TabIndex = 113
        '
        'CheckBox8
        '
        Me.CheckBox8.Location = New System.Drawing.Point(685, 651)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(132, 17)
        Me.CheckBox8.TabIndex = 76
        Me.CheckBox8.Text = "Sin eliminados"
        Me.CheckBox8.UseVisualStyleBackColor = True
        Me.CheckBox8.AutoSize = True
        '
        'Label262
        '
        Me.Label262.AutoSize = True
        Me.Label262.Location = New System.Drawing.Point(512, 985)
        Me.Label262.Name = "Label262"
        Me.Label262.Size = New System.Drawing.Size(10, 13)
        Me.Label262.TabIndex = 87
        Me.Label262.Text = ""
        '
        'Button96
        '
        Me.Button96.Location = New System.Drawing.Point(1200, 985)
        Me.Button96.Name = "Button96"
        Me.Button96.Size = New System.Drawing.Size(60, 25)
        Me.Button96.TabIndex = 100
        Me.Button96.Text = ""
        Me.Button96.UseVisualStyleBackColor = True
        Me.Button96.Enabled = False
        '
        'Button95
        '
        Me.Button95.Location = New System.Drawing.Point(1124, 985)
        Me.Button95.Name = "Button95"
        Me.Button95.Size = New System.Drawing.Size(60, 25)
        Me.Button95.TabIndex = 99
        Me.Button95.Text = ""
        Me.Button95.UseVisualStyleBackColor = True
        Me.Button95.Enabled = False
        '
        'Panel41
        '
        Me.Panel41.Location = New System.Drawing.Point(360, 1129)
        Me.Panel41.Name = "Panel41"
        Me.Panel41.Size = New System.Drawing.Size(60, 25)
        Me.Panel41.TabIndex = 116
        '
        'Panel40
        '
        Me.Panel40.Controls.Add(Me.RadioButton73)
        Me.Panel40.Controls.Add(Me.RadioButton74)
        Me.Panel40.Controls.Add(Me.RadioButton75)
        Me.Panel40.Location = New System.Drawing.Point(84, 1129)
        Me.Panel40.Name = "Panel40"
        Me.Panel40.Size = New System.Drawing.Size(260, 33)
        Me.Panel40.TabIndex = 115
        '
        'RadioButton75
        '
        Me.RadioButton75.Location = New System.Drawing.Point(100, 8)
        Me.RadioButton75.Name = "RadioButton75"
        Me.RadioButton75.Size = New System.Drawing.Size(30, 17)
        Me.RadioButton75.TabIndex = 2
        Me.RadioButton75.Text = ""
        Me.RadioButton75.UseVisualStyleBackColor = True
        Me.RadioButton75.AutoSize = True
        Me.RadioButton75.Enabled = False
        '
        'RadioButton73
        '
        Me.RadioButton73.Location = New System.Drawing.Point(8, 8)
        Me.RadioButton73.Name = "RadioButton73"
        Me.RadioButton73.Size = New System.Drawing.Size(30, 17)
        Me.RadioButton73.TabIndex = 0
        Me.RadioButton73.Text = ""
        Me.RadioButton73.UseVisualStyleBackColor = True
        Me.RadioButton73.AutoSize = True
        Me.RadioButton73.Enabled = False
        '
        'RadioButton74
        '
        Me.RadioButton74.Location = New System.Drawing.Point(54, 8)
        Me.RadioButton74.Name = "RadioButton74"
        Me.RadioButton74.Size = New System.Drawing.Size(30, 17)
        Me.RadioButton74.TabIndex = 1
        Me.RadioButton74.Text = ""
        Me.RadioButton74.UseVisualStyleBackColor = True
        Me.RadioButton74.AutoSize = True
        Me.RadioButton74.Enabled = False
        '
        'Panel39
        '
        Me.Panel39.Location = New System.Drawing.Point(8, 1129)
        Me.Panel39.Name = "Panel39"
        Me.Panel39.Size = New System.Drawing.Size(60, 25)
        Me.Panel39.TabIndex = 114
        '
        'Label265
        '
        Me.Label265.AutoSize = True
        Me.Label265.Location = New System.Drawing.Point(1240, 654)
        Me.Label265.Name = "Label265"
        Me.Label265.Size = New System.Drawing.Size(81, 13)
        Me.Label265.TabIndex = 80
        Me.Label265.Text = "Peso total"
        '
        'TextBox62
        '
        Me.TextBox62.Location = New System.Drawing.Point(1327, 651)
        Me.TextBox62.Name = "TextBox62"
        Me.TextBox62.Size = New System.Drawing.Size(110, 20)
        Me.TextBox62.TabIndex = 81
        '
        'CheckBox9
        '
        Me.CheckBox9.Location = New System.Drawing.Point(833, 651)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(124, 17)
        Me.CheckBox9.TabIndex = 77
        Me.CheckBox9.Text = "END pendiente"
        Me.CheckBox9.UseVisualStyleBackColor = True
        Me.CheckBox9.AutoSize = True
        '
        'CheckBox11
        '
        Me.CheckBox11.Location = New System.Drawing.Point(1121, 651)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Size = New System.Drawing.Size(103, 17)
        Me.CheckBox11.TabIndex = 79
        Me.CheckBox11.Text = "Fabricados"
        Me.CheckBox11.UseVisualStyleBackColor = True
        Me.CheckBox11.AutoSize = True
        '
        'CheckBox10
        '
        Me.CheckBox10.Location = New System.Drawing.Point(973, 651)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(132, 17)
        Me.CheckBox10.TabIndex = 78
        Me.CheckBox10.Text = "En fabricación"
        Me.CheckBox10.UseVisualStyleBackColor = True
        Me.CheckBox10.AutoSize = True
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(1200, 850)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'Panel42
        '
        Me.Panel42.Controls.Add(Me.Button98)
        Me.Panel42.Controls.Add(Me.Button97)
        Me.Panel42.AutoScroll = True
        Me.Panel42.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel42.Location = New System.Drawing.Point(18, 171)
        Me.Panel42.Name = "Panel42"
        Me.Panel42.Size = New System.Drawing.Size(420, 260)
        Me.Panel42.TabIndex = 28
        Me.Panel42.Visible = False
        '
        'Button97
        '
        Me.Button97.Location = New System.Drawing.Point(184, 8)
        Me.Button97.Name = "Button97"
        Me.Button97.Size = New System.Drawing.Size(90, 25)
        Me.Button97.TabIndex = 1
        Me.Button97.Text = "Cancelar"
        Me.Button97.UseVisualStyleBackColor = True
        '
        'Button98
        '
        Me.Button98.Location = New System.Drawing.Point(8, 8)
        Me.Button98.Name = "Button98"
        Me.Button98.Size = New System.Drawing.Size(160, 25)
        Me.Button98.TabIndex = 0
        Me.Button98.Text = "Guardar dimensiones"
        Me.Button98.UseVisualStyleBackColor = True
        '
        'Label264
        '
        Me.Label264.AutoSize = True
        Me.Label264.Location = New System.Drawing.Point(616, 985)
        Me.Label264.Name = "Label264"
        Me.Label264.Size = New System.Drawing.Size(10, 13)
        Me.Label264.TabIndex = 91
        Me.Label264.Text = ""
        '
        'Label263
        '
        Me.Label263.AutoSize = True
        Me.Label263.Location = New System.Drawing.Point(590, 985)
        Me.Label263.Name = "Label263"
        Me.Label263.Size = New System.Drawing.Size(10, 13)
        Me.Label263.TabIndex = 90
        Me.Label263.Text = ""
        '
        'Label268
        '
        Me.Label268.AutoSize = True
        Me.Label268.Location = New System.Drawing.Point(642, 985)
        Me.Label268.Name = "Label268"
        Me.Label268.Size = New System.Drawing.Size(10, 13)
        Me.Label268.TabIndex = 92
        Me.Label268.Text = ""
        '
        'CheckBox12
        '
        Me.CheckBox12.Location = New System.Drawing.Point(228, 651)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Size = New System.Drawing.Size(139, 17)
        Me.CheckBox12.TabIndex = 73
        Me.CheckBox12.Text = "Varios soportes"
        Me.CheckBox12.UseVisualStyleBackColor = True
        Me.CheckBox12.AutoSize = True
        '
        'Button99
        '
        Me.Button99.Location = New System.Drawing.Point(194, 8)
        Me.Button99.Name = "Button99"
        Me.Button99.Size = New System.Drawing.Size(131, 25)
        Me.Button99.TabIndex = 1
        Me.Button99.Text = "Añadir elemento"
        Me.Button99.UseVisualStyleBackColor = True
        '
        'ComboBox96
        '
        Me.ComboBox96.FormattingEnabled = True
        Me.ComboBox96.Location = New System.Drawing.Point(8, 8)
        Me.ComboBox96.Name = "ComboBox96"
        Me.ComboBox96.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox96.TabIndex = 0
        '
        'TabPage16
        '
        Me.TabPage16.Controls.Add(Me.DataGridView18)
        Me.TabPage16.Controls.Add(Me.DataGridView19)
        Me.TabPage16.Controls.Add(Me.DataGridView21)
        Me.TabPage16.AutoScroll = True
        Me.TabPage16.Name = "TabPage16"
        Me.TabPage16.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage16.Size = New System.Drawing.Size(1524, 829)
        Me.TabPage16.TabIndex = 12
        Me.TabPage16.Text = "Panel de isométricos"
        Me.TabPage16.UseVisualStyleBackColor = True
        '
        'DataGridView21
        '
        Me.DataGridView21.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView21.Location = New System.Drawing.Point(8, 544)
        Me.DataGridView21.Name = "DataGridView21"
        Me.DataGridView21.Size = New System.Drawing.Size(1490, 250)
        Me.DataGridView21.TabIndex = 2
        '
        'DataGridView19
        '
        Me.DataGridView19.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView19.Location = New System.Drawing.Point(8, 316)
        Me.DataGridView19.Name = "DataGridView19"
        Me.DataGridView19.Size = New System.Drawing.Size(1490, 220)
        Me.DataGridView19.TabIndex = 1
        '
        'DataGridView18
        '
        Me.DataGridView18.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView18.Location = New System.Drawing.Point(8, 8)
        Me.DataGridView18.Name = "DataGridView18"
        Me.DataGridView18.Size = New System.Drawing.Size(1490, 300)
        Me.DataGridView18.TabIndex = 0
        '
        'TabPage17
        '
        Me.TabPage17.Controls.Add(Me.Label269)
        Me.TabPage17.Controls.Add(Me.Panel43)
        Me.TabPage17.Controls.Add(Me.Panel46)
        Me.TabPage17.Controls.Add(Me.Button100)
        Me.TabPage17.Controls.Add(Me.SplitContainer18)
        Me.TabPage17.Controls.Add(Me.DataGridView22)
        Me.TabPage17.Controls.Add(Me.Button117)
        Me.TabPage17.Controls.Add(Me.TextBox64)
        Me.TabPage17.Controls.Add(Me.Button101)
        Me.TabPage17.Controls.Add(Me.RadioButton76)
        Me.TabPage17.Controls.Add(Me.RadioButton77)
        Me.TabPage17.Controls.Add(Me.SplitContainer6)
        Me.TabPage17.Controls.Add(Me.SplitContainer7)
        Me.TabPage17.Controls.Add(Me.Button119)
        Me.TabPage17.Controls.Add(Me.TextBox72)
        Me.TabPage17.Controls.Add(Me.DataGridView24)
        Me.TabPage17.Controls.Add(Me.DataGridView25)
        Me.TabPage17.Controls.Add(Me.DataGridView23)
        Me.TabPage17.Controls.Add(Me.Label271)
        Me.TabPage17.Controls.Add(Me.TextBox65)
        Me.TabPage17.Controls.Add(Me.TextBox68)
        Me.TabPage17.Controls.Add(Me.TextBox69)
        Me.TabPage17.Controls.Add(Me.TextBox70)
        Me.TabPage17.Controls.Add(Me.TextBox71)
        Me.TabPage17.Controls.Add(Me.DateTimePicker27)
        Me.TabPage17.Controls.Add(Me.RadioButton78)
        Me.TabPage17.Controls.Add(Me.RadioButton79)
        Me.TabPage17.Controls.Add(Me.RadioButton80)
        Me.TabPage17.Controls.Add(Me.RadioButton81)
        Me.TabPage17.Controls.Add(Me.RadioButton82)
        Me.TabPage17.Controls.Add(Me.Button102)
        Me.TabPage17.Controls.Add(Me.Button103)
        Me.TabPage17.Controls.Add(Me.Button106)
        Me.TabPage17.Controls.Add(Me.Button107)
        Me.TabPage17.Controls.Add(Me.Button109)
        Me.TabPage17.Controls.Add(Me.Button110)
        Me.TabPage17.Controls.Add(Me.Button111)
        Me.TabPage17.Controls.Add(Me.Button112)
        Me.TabPage17.Controls.Add(Me.Button113)
        Me.TabPage17.Controls.Add(Me.Button114)
        Me.TabPage17.Controls.Add(Me.Button115)
        Me.TabPage17.Controls.Add(Me.Button116)
        Me.TabPage17.Controls.Add(Me.Button118)
        Me.TabPage17.Controls.Add(Me.Button120)
        Me.TabPage17.Controls.Add(Me.Panel44)
        Me.TabPage17.Controls.Add(Me.Panel45)
        Me.TabPage17.Controls.Add(Me.Panel47)
        Me.TabPage17.Controls.Add(Me.Panel48)
        Me.TabPage17.Controls.Add(Me.Panel49)
        Me.TabPage17.Controls.Add(Me.Panel51)
        Me.TabPage17.Controls.Add(Me.Panel53)
        Me.TabPage17.Controls.Add(Me.Panel54)
        Me.TabPage17.Controls.Add(Me.Panel55)
        Me.TabPage17.Controls.Add(Me.Panel56)
        Me.TabPage17.Controls.Add(Me.SplitContainer1)
        Me.TabPage17.Controls.Add(Me.SplitContainer2)
        Me.TabPage17.Controls.Add(Me.SplitContainer3)
        Me.TabPage17.Controls.Add(Me.SplitContainer4)
        Me.TabPage17.Controls.Add(Me.SplitContainer5)
        Me.TabPage17.Controls.Add(Me.SplitContainer8)
        Me.TabPage17.Controls.Add(Me.SplitContainer9)
        Me.TabPage17.Controls.Add(Me.SplitContainer10)
        Me.TabPage17.Controls.Add(Me.SplitContainer11)
        Me.TabPage17.Controls.Add(Me.SplitContainer12)
        Me.TabPage17.Controls.Add(Me.SplitContainer13)
        Me.TabPage17.Controls.Add(Me.SplitContainer14)
        Me.TabPage17.Controls.Add(Me.SplitContainer15)
        Me.TabPage17.Controls.Add(Me.SplitContainer16)
        Me.TabPage17.Controls.Add(Me.SplitContainer17)
        Me.TabPage17.Controls.Add(Me.SplitContainer19)
        Me.TabPage17.Controls.Add(Me.SplitContainer20)
        Me.TabPage17.Controls.Add(Me.SplitContainer21)
        Me.TabPage17.Controls.Add(Me.SplitContainer22)
        Me.TabPage17.Controls.Add(Me.SplitContainer23)
        Me.TabPage17.AutoScroll = True
        Me.TabPage17.Name = "TabPage17"
        Me.TabPage17.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage17.Size = New System.Drawing.Size(1524, 829)
        Me.TabPage17.TabIndex = 13
        Me.TabPage17.Text = "Listas de materiales"
        Me.TabPage17.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.AutoScroll = True
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Location = New System.Drawing.Point(8, 435)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1000, 420)
        Me.Panel2.TabIndex = 30
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Location = New System.Drawing.Point(8, 888)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1490, 380)
        Me.Panel1.TabIndex = 28
        '
        'SplitContainer2
        '
        Me.SplitContainer2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer2.Location = New System.Drawing.Point(600, 787)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Size = New System.Drawing.Size(120, 30)
        Me.SplitContainer2.SplitterDistance = 58
        Me.SplitContainer2.TabIndex = 55
        '
        'SplitContainer3
        '
        Me.SplitContainer3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer3.Location = New System.Drawing.Point(736, 787)
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Size = New System.Drawing.Size(120, 30)
        Me.SplitContainer3.SplitterDistance = 58
        Me.SplitContainer3.TabIndex = 56
        '
        'SplitContainer4
        '
        Me.SplitContainer4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer4.Location = New System.Drawing.Point(872, 787)
        Me.SplitContainer4.Name = "SplitContainer4"
        Me.SplitContainer4.Size = New System.Drawing.Size(120, 30)
        Me.SplitContainer4.SplitterDistance = 58
        Me.SplitContainer4.TabIndex = 57
        '
        'SplitContainer5
        '
        Me.SplitContainer5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer5.Location = New System.Drawing.Point(1008, 787)
        Me.SplitContainer5.Name = "SplitContainer5"
        Me.SplitContainer5.Size = New System.Drawing.Size(120, 30)
        Me.SplitContainer5.SplitterDistance = 58
        Me.SplitContainer5.TabIndex = 58
        '
        'Button117
        '
        Me.Button117.Location = New System.Drawing.Point(8, 320)
        Me.Button117.Name = "Button117"
        Me.Button117.Size = New System.Drawing.Size(95, 25)
        Me.Button117.TabIndex = 6
        Me.Button117.Text = "Ver listas"
        Me.Button117.UseVisualStyleBackColor = True
        '
        'SplitContainer16
        '
        Me.SplitContainer16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer16.Location = New System.Drawing.Point(824, 825)
        Me.SplitContainer16.Name = "SplitContainer16"
        Me.SplitContainer16.Size = New System.Drawing.Size(120, 30)
        Me.SplitContainer16.SplitterDistance = 58
        Me.SplitContainer16.TabIndex = 67
        '
        'TextBox64
        '
        Me.TextBox64.Location = New System.Drawing.Point(119, 320)
        Me.TextBox64.Name = "TextBox64"
        Me.TextBox64.Size = New System.Drawing.Size(110, 20)
        Me.TextBox64.TabIndex = 7
        '
        'SplitContainer17
        '
        Me.SplitContainer17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer17.Location = New System.Drawing.Point(960, 825)
        Me.SplitContainer17.Name = "SplitContainer17"
        Me.SplitContainer17.Size = New System.Drawing.Size(120, 30)
        Me.SplitContainer17.SplitterDistance = 58
        Me.SplitContainer17.TabIndex = 68
        '
        'Button101
        '
        Me.Button101.Location = New System.Drawing.Point(245, 320)
        Me.Button101.Name = "Button101"
        Me.Button101.Size = New System.Drawing.Size(102, 25)
        Me.Button101.TabIndex = 8
        Me.Button101.Text = "Crear lista"
        Me.Button101.UseVisualStyleBackColor = True
        '
        'RadioButton76
        '
        Me.RadioButton76.Location = New System.Drawing.Point(363, 320)
        Me.RadioButton76.Name = "RadioButton76"
        Me.RadioButton76.Size = New System.Drawing.Size(81, 17)
        Me.RadioButton76.TabIndex = 9
        Me.RadioButton76.Text = "Cliente"
        Me.RadioButton76.UseVisualStyleBackColor = True
        Me.RadioButton76.AutoSize = True
        '
        'RadioButton77
        '
        Me.RadioButton77.Location = New System.Drawing.Point(460, 320)
        Me.RadioButton77.Name = "RadioButton77"
        Me.RadioButton77.Size = New System.Drawing.Size(81, 17)
        Me.RadioButton77.TabIndex = 10
        Me.RadioButton77.Text = "Interna"
        Me.RadioButton77.UseVisualStyleBackColor = True
        Me.RadioButton77.AutoSize = True
        '
        'DataGridView24
        '
        Me.DataGridView24.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView24.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView24.Location = New System.Drawing.Point(8, 358)
        Me.DataGridView24.Name = "DataGridView24"
        Me.DataGridView24.Size = New System.Drawing.Size(738, 260)
        Me.DataGridView24.TabIndex = 15
        '
        'SplitContainer19
        '
        Me.SplitContainer19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer19.Location = New System.Drawing.Point(1096, 825)
        Me.SplitContainer19.Name = "SplitContainer19"
        Me.SplitContainer19.Size = New System.Drawing.Size(120, 30)
        Me.SplitContainer19.SplitterDistance = 58
        Me.SplitContainer19.TabIndex = 69
        '
        'SplitContainer20
        '
        Me.SplitContainer20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer20.Location = New System.Drawing.Point(1232, 825)
        Me.SplitContainer20.Name = "SplitContainer20"
        Me.SplitContainer20.Size = New System.Drawing.Size(120, 30)
        Me.SplitContainer20.SplitterDistance = 58
        Me.SplitContainer20.TabIndex = 70
        '
        'Button119
        '
        Me.Button119.Location = New System.Drawing.Point(1109, 320)
        Me.Button119.Name = "Button119"
        Me.Button119.Size = New System.Drawing.Size(160, 25)
        Me.Button119.TabIndex = 13
        Me.Button119.Text = "Ver listas 2º nivel"
        Me.Button119.UseVisualStyleBackColor = True
        '
        'SplitContainer21
        '
        Me.SplitContainer21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer21.Location = New System.Drawing.Point(1368, 825)
        Me.SplitContainer21.Name = "SplitContainer21"
        Me.SplitContainer21.Size = New System.Drawing.Size(120, 30)
        Me.SplitContainer21.SplitterDistance = 58
        Me.SplitContainer21.TabIndex = 71
        '
        'TextBox72
        '
        Me.TextBox72.Location = New System.Drawing.Point(1285, 320)
        Me.TextBox72.Name = "TextBox72"
        Me.TextBox72.Size = New System.Drawing.Size(110, 20)
        Me.TextBox72.TabIndex = 14
        '
        'SplitContainer22
        '
        Me.SplitContainer22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer22.Location = New System.Drawing.Point(8, 863)
        Me.SplitContainer22.Name = "SplitContainer22"
        Me.SplitContainer22.Size = New System.Drawing.Size(120, 30)
        Me.SplitContainer22.SplitterDistance = 58
        Me.SplitContainer22.TabIndex = 72
        '
        'Button120
        '
        Me.Button120.Location = New System.Drawing.Point(1134, 754)
        Me.Button120.Name = "Button120"
        Me.Button120.Size = New System.Drawing.Size(60, 25)
        Me.Button120.TabIndex = 43
        Me.Button120.Text = ""
        Me.Button120.UseVisualStyleBackColor = True
        Me.Button120.Enabled = False
        '
        'Button102
        '
        Me.Button102.Location = New System.Drawing.Point(146, 754)
        Me.Button102.Name = "Button102"
        Me.Button102.Size = New System.Drawing.Size(60, 25)
        Me.Button102.TabIndex = 30
        Me.Button102.Text = ""
        Me.Button102.UseVisualStyleBackColor = True
        Me.Button102.Enabled = False
        '
        'DataGridView25
        '
        Me.DataGridView25.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView25.Location = New System.Drawing.Point(762, 358)
        Me.DataGridView25.Name = "DataGridView25"
        Me.DataGridView25.Size = New System.Drawing.Size(738, 260)
        Me.DataGridView25.TabIndex = 16
        '
        'SplitContainer10
        '
        Me.SplitContainer10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer10.Location = New System.Drawing.Point(8, 825)
        Me.SplitContainer10.Name = "SplitContainer10"
        Me.SplitContainer10.Size = New System.Drawing.Size(120, 30)
        Me.SplitContainer10.SplitterDistance = 58
        Me.SplitContainer10.TabIndex = 61
        '
        'SplitContainer23
        '
        Me.SplitContainer23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer23.Location = New System.Drawing.Point(144, 863)
        Me.SplitContainer23.Name = "SplitContainer23"
        Me.SplitContainer23.Size = New System.Drawing.Size(120, 30)
        Me.SplitContainer23.SplitterDistance = 58
        Me.SplitContainer23.TabIndex = 73
        '
        'Button116
        '
        Me.Button116.Location = New System.Drawing.Point(982, 754)
        Me.Button116.Name = "Button116"
        Me.Button116.Size = New System.Drawing.Size(60, 25)
        Me.Button116.TabIndex = 41
        Me.Button116.Text = ""
        Me.Button116.UseVisualStyleBackColor = True
        Me.Button116.Enabled = False
        '
        'Button118
        '
        Me.Button118.Location = New System.Drawing.Point(1058, 754)
        Me.Button118.Name = "Button118"
        Me.Button118.Size = New System.Drawing.Size(60, 25)
        Me.Button118.TabIndex = 42
        Me.Button118.Text = ""
        Me.Button118.UseVisualStyleBackColor = True
        Me.Button118.Enabled = False
        '
        'Panel55
        '
        Me.Panel55.Location = New System.Drawing.Point(312, 787)
        Me.Panel55.Name = "Panel55"
        Me.Panel55.Size = New System.Drawing.Size(60, 25)
        Me.Panel55.TabIndex = 52
        '
        'Button114
        '
        Me.Button114.Location = New System.Drawing.Point(830, 754)
        Me.Button114.Name = "Button114"
        Me.Button114.Size = New System.Drawing.Size(60, 25)
        Me.Button114.TabIndex = 39
        Me.Button114.Text = ""
        Me.Button114.UseVisualStyleBackColor = True
        Me.Button114.Enabled = False
        '
        'Panel54
        '
        Me.Panel54.Location = New System.Drawing.Point(236, 787)
        Me.Panel54.Name = "Panel54"
        Me.Panel54.Size = New System.Drawing.Size(60, 25)
        Me.Panel54.TabIndex = 51
        '
        'SplitContainer12
        '
        Me.SplitContainer12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer12.Location = New System.Drawing.Point(280, 825)
        Me.SplitContainer12.Name = "SplitContainer12"
        Me.SplitContainer12.Size = New System.Drawing.Size(120, 30)
        Me.SplitContainer12.SplitterDistance = 58
        Me.SplitContainer12.TabIndex = 63
        '
        'SplitContainer13
        '
        Me.SplitContainer13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer13.Location = New System.Drawing.Point(416, 825)
        Me.SplitContainer13.Name = "SplitContainer13"
        Me.SplitContainer13.Size = New System.Drawing.Size(120, 30)
        Me.SplitContainer13.SplitterDistance = 58
        Me.SplitContainer13.TabIndex = 64
        '
        'Button112
        '
        Me.Button112.Location = New System.Drawing.Point(678, 754)
        Me.Button112.Name = "Button112"
        Me.Button112.Size = New System.Drawing.Size(60, 25)
        Me.Button112.TabIndex = 37
        Me.Button112.Text = ""
        Me.Button112.UseVisualStyleBackColor = True
        Me.Button112.Enabled = False
        '
        'Button113
        '
        Me.Button113.Location = New System.Drawing.Point(754, 754)
        Me.Button113.Name = "Button113"
        Me.Button113.Size = New System.Drawing.Size(60, 25)
        Me.Button113.TabIndex = 38
        Me.Button113.Text = ""
        Me.Button113.UseVisualStyleBackColor = True
        Me.Button113.Enabled = False
        '
        'SplitContainer14
        '
        Me.SplitContainer14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer14.Location = New System.Drawing.Point(552, 825)
        Me.SplitContainer14.Name = "SplitContainer14"
        Me.SplitContainer14.Size = New System.Drawing.Size(120, 30)
        Me.SplitContainer14.SplitterDistance = 58
        Me.SplitContainer14.TabIndex = 65
        '
        'SplitContainer15
        '
        Me.SplitContainer15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer15.Location = New System.Drawing.Point(688, 825)
        Me.SplitContainer15.Name = "SplitContainer15"
        Me.SplitContainer15.Size = New System.Drawing.Size(120, 30)
        Me.SplitContainer15.SplitterDistance = 58
        Me.SplitContainer15.TabIndex = 66
        '
        'TextBox70
        '
        Me.TextBox70.Location = New System.Drawing.Point(928, 626)
        Me.TextBox70.Name = "TextBox70"
        Me.TextBox70.Size = New System.Drawing.Size(110, 20)
        Me.TextBox70.TabIndex = 22
        Me.TextBox70.Enabled = False
        '
        'TextBox71
        '
        Me.TextBox71.Location = New System.Drawing.Point(1054, 626)
        Me.TextBox71.Name = "TextBox71"
        Me.TextBox71.Size = New System.Drawing.Size(110, 20)
        Me.TextBox71.TabIndex = 23
        Me.TextBox71.Enabled = False
        '
        'Button111
        '
        Me.Button111.Location = New System.Drawing.Point(602, 754)
        Me.Button111.Name = "Button111"
        Me.Button111.Size = New System.Drawing.Size(60, 25)
        Me.Button111.TabIndex = 36
        Me.Button111.Text = ""
        Me.Button111.UseVisualStyleBackColor = True
        Me.Button111.Enabled = False
        '
        'Panel53
        '
        Me.Panel53.Location = New System.Drawing.Point(160, 787)
        Me.Panel53.Name = "Panel53"
        Me.Panel53.Size = New System.Drawing.Size(60, 25)
        Me.Panel53.TabIndex = 50
        '
        'SplitContainer11
        '
        Me.SplitContainer11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer11.Location = New System.Drawing.Point(144, 825)
        Me.SplitContainer11.Name = "SplitContainer11"
        Me.SplitContainer11.Size = New System.Drawing.Size(120, 30)
        Me.SplitContainer11.SplitterDistance = 58
        Me.SplitContainer11.TabIndex = 62
        '
        'Button110
        '
        Me.Button110.Location = New System.Drawing.Point(526, 754)
        Me.Button110.Name = "Button110"
        Me.Button110.Size = New System.Drawing.Size(60, 25)
        Me.Button110.TabIndex = 35
        Me.Button110.Text = ""
        Me.Button110.UseVisualStyleBackColor = True
        Me.Button110.Enabled = False
        '
        'DateTimePicker27
        '
        Me.DateTimePicker27.Location = New System.Drawing.Point(1180, 626)
        Me.DateTimePicker27.Name = "DateTimePicker27"
        Me.DateTimePicker27.Size = New System.Drawing.Size(220, 20)
        Me.DateTimePicker27.TabIndex = 24
        Me.DateTimePicker27.Enabled = False
        '
        'RadioButton79
        '
        Me.RadioButton79.Location = New System.Drawing.Point(1462, 626)
        Me.RadioButton79.Name = "RadioButton79"
        Me.RadioButton79.Size = New System.Drawing.Size(30, 17)
        Me.RadioButton79.TabIndex = 26
        Me.RadioButton79.Text = ""
        Me.RadioButton79.UseVisualStyleBackColor = True
        Me.RadioButton79.AutoSize = True
        Me.RadioButton79.Enabled = False
        '
        'RadioButton78
        '
        Me.RadioButton78.Location = New System.Drawing.Point(1416, 626)
        Me.RadioButton78.Name = "RadioButton78"
        Me.RadioButton78.Size = New System.Drawing.Size(30, 17)
        Me.RadioButton78.TabIndex = 25
        Me.RadioButton78.Text = ""
        Me.RadioButton78.UseVisualStyleBackColor = True
        Me.RadioButton78.AutoSize = True
        Me.RadioButton78.Enabled = False
        '
        'RadioButton80
        '
        Me.RadioButton80.Location = New System.Drawing.Point(8, 754)
        Me.RadioButton80.Name = "RadioButton80"
        Me.RadioButton80.Size = New System.Drawing.Size(30, 17)
        Me.RadioButton80.TabIndex = 27
        Me.RadioButton80.Text = ""
        Me.RadioButton80.UseVisualStyleBackColor = True
        Me.RadioButton80.AutoSize = True
        Me.RadioButton80.Enabled = False
        '
        'RadioButton81
        '
        Me.RadioButton81.Location = New System.Drawing.Point(54, 754)
        Me.RadioButton81.Name = "RadioButton81"
        Me.RadioButton81.Size = New System.Drawing.Size(30, 17)
        Me.RadioButton81.TabIndex = 28
        Me.RadioButton81.Text = ""
        Me.RadioButton81.UseVisualStyleBackColor = True
        Me.RadioButton81.AutoSize = True
        Me.RadioButton81.Enabled = False
        '
        'RadioButton82
        '
        Me.RadioButton82.Location = New System.Drawing.Point(100, 754)
        Me.RadioButton82.Name = "RadioButton82"
        Me.RadioButton82.Size = New System.Drawing.Size(30, 17)
        Me.RadioButton82.TabIndex = 29
        Me.RadioButton82.Text = ""
        Me.RadioButton82.UseVisualStyleBackColor = True
        Me.RadioButton82.AutoSize = True
        Me.RadioButton82.Enabled = False
        '
        'SplitContainer7
        '
        Me.SplitContainer7.Panel1.Controls.Add(Me.TextBox67)
        Me.SplitContainer7.Panel2.Controls.Add(Me.Button105)
        Me.SplitContainer7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer7.Location = New System.Drawing.Point(833, 320)
        Me.SplitContainer7.Name = "SplitContainer7"
        Me.SplitContainer7.Size = New System.Drawing.Size(260, 30)
        Me.SplitContainer7.SplitterDistance = 128
        Me.SplitContainer7.TabIndex = 12
        '
        'Button105
        '
        Me.Button105.Location = New System.Drawing.Point(3, 3)
        Me.Button105.Name = "Button105"
        Me.Button105.Size = New System.Drawing.Size(60, 25)
        Me.Button105.TabIndex = 0
        Me.Button105.Text = ""
        Me.Button105.UseVisualStyleBackColor = True
        Me.Button105.Enabled = False
        '
        'TextBox67
        '
        Me.TextBox67.Location = New System.Drawing.Point(3, 3)
        Me.TextBox67.Name = "TextBox67"
        Me.TextBox67.Size = New System.Drawing.Size(110, 20)
        Me.TextBox67.TabIndex = 0
        '
        'Panel48
        '
        Me.Panel48.Location = New System.Drawing.Point(1438, 754)
        Me.Panel48.Name = "Panel48"
        Me.Panel48.Size = New System.Drawing.Size(60, 25)
        Me.Panel48.TabIndex = 47
        '
        'Label271
        '
        Me.Label271.AutoSize = True
        Me.Label271.Location = New System.Drawing.Point(524, 626)
        Me.Label271.Name = "Label271"
        Me.Label271.Size = New System.Drawing.Size(10, 13)
        Me.Label271.TabIndex = 18
        Me.Label271.Text = ""
        '
        'Panel47
        '
        Me.Panel47.Location = New System.Drawing.Point(1362, 754)
        Me.Panel47.Name = "Panel47"
        Me.Panel47.Size = New System.Drawing.Size(60, 25)
        Me.Panel47.TabIndex = 46
        '
        'TextBox65
        '
        Me.TextBox65.Location = New System.Drawing.Point(550, 626)
        Me.TextBox65.Name = "TextBox65"
        Me.TextBox65.Size = New System.Drawing.Size(110, 20)
        Me.TextBox65.TabIndex = 19
        Me.TextBox65.Enabled = False
        '
        'Panel49
        '
        Me.Panel49.Location = New System.Drawing.Point(8, 787)
        Me.Panel49.Name = "Panel49"
        Me.Panel49.Size = New System.Drawing.Size(60, 25)
        Me.Panel49.TabIndex = 48
        '
        'Button103
        '
        Me.Button103.Location = New System.Drawing.Point(222, 754)
        Me.Button103.Name = "Button103"
        Me.Button103.Size = New System.Drawing.Size(60, 25)
        Me.Button103.TabIndex = 31
        Me.Button103.Text = ""
        Me.Button103.UseVisualStyleBackColor = True
        Me.Button103.Enabled = False
        '
        'SplitContainer6
        '
        Me.SplitContainer6.Panel1.Controls.Add(Me.TextBox66)
        Me.SplitContainer6.Panel2.Controls.Add(Me.Button104)
        Me.SplitContainer6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer6.Location = New System.Drawing.Point(557, 320)
        Me.SplitContainer6.Name = "SplitContainer6"
        Me.SplitContainer6.Size = New System.Drawing.Size(260, 30)
        Me.SplitContainer6.SplitterDistance = 128
        Me.SplitContainer6.TabIndex = 11
        '
        'Button104
        '
        Me.Button104.Location = New System.Drawing.Point(3, 3)
        Me.Button104.Name = "Button104"
        Me.Button104.Size = New System.Drawing.Size(60, 25)
        Me.Button104.TabIndex = 0
        Me.Button104.Text = ""
        Me.Button104.UseVisualStyleBackColor = True
        Me.Button104.Enabled = False
        '
        'TextBox66
        '
        Me.TextBox66.Location = New System.Drawing.Point(3, 3)
        Me.TextBox66.Name = "TextBox66"
        Me.TextBox66.Size = New System.Drawing.Size(110, 20)
        Me.TextBox66.TabIndex = 0
        '
        'DataGridView23
        '
        Me.DataGridView23.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView23.Location = New System.Drawing.Point(8, 626)
        Me.DataGridView23.Name = "DataGridView23"
        Me.DataGridView23.Size = New System.Drawing.Size(500, 120)
        Me.DataGridView23.TabIndex = 17
        Me.DataGridView23.Enabled = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer1.Location = New System.Drawing.Point(464, 787)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Size = New System.Drawing.Size(120, 30)
        Me.SplitContainer1.SplitterDistance = 58
        Me.SplitContainer1.TabIndex = 54
        '
        'SplitContainer18
        '
        Me.SplitContainer18.Panel1.Controls.Add(Me.Button108)
        Me.SplitContainer18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer18.Location = New System.Drawing.Point(754, 8)
        Me.SplitContainer18.Name = "SplitContainer18"
        Me.SplitContainer18.Size = New System.Drawing.Size(200, 30)
        Me.SplitContainer18.SplitterDistance = 98
        Me.SplitContainer18.TabIndex = 4
        '
        'Button108
        '
        Me.Button108.Location = New System.Drawing.Point(3, 3)
        Me.Button108.Name = "Button108"
        Me.Button108.Size = New System.Drawing.Size(90, 25)
        Me.Button108.TabIndex = 0
        Me.Button108.Text = "Bloquear"
        Me.Button108.UseVisualStyleBackColor = True
        '
        'Panel56
        '
        Me.Panel56.Location = New System.Drawing.Point(388, 787)
        Me.Panel56.Name = "Panel56"
        Me.Panel56.Size = New System.Drawing.Size(60, 25)
        Me.Panel56.TabIndex = 53
        '
        'Button115
        '
        Me.Button115.Location = New System.Drawing.Point(906, 754)
        Me.Button115.Name = "Button115"
        Me.Button115.Size = New System.Drawing.Size(60, 25)
        Me.Button115.TabIndex = 40
        Me.Button115.Text = ""
        Me.Button115.UseVisualStyleBackColor = True
        Me.Button115.Enabled = False
        '
        'SplitContainer9
        '
        Me.SplitContainer9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer9.Location = New System.Drawing.Point(1280, 787)
        Me.SplitContainer9.Name = "SplitContainer9"
        Me.SplitContainer9.Size = New System.Drawing.Size(120, 30)
        Me.SplitContainer9.SplitterDistance = 58
        Me.SplitContainer9.TabIndex = 60
        '
        'Button109
        '
        Me.Button109.Location = New System.Drawing.Point(450, 754)
        Me.Button109.Name = "Button109"
        Me.Button109.Size = New System.Drawing.Size(60, 25)
        Me.Button109.TabIndex = 34
        Me.Button109.Text = ""
        Me.Button109.UseVisualStyleBackColor = True
        Me.Button109.Enabled = False
        '
        'TextBox69
        '
        Me.TextBox69.Location = New System.Drawing.Point(802, 626)
        Me.TextBox69.Name = "TextBox69"
        Me.TextBox69.Size = New System.Drawing.Size(110, 20)
        Me.TextBox69.TabIndex = 21
        Me.TextBox69.Enabled = False
        '
        'SplitContainer8
        '
        Me.SplitContainer8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer8.Location = New System.Drawing.Point(1144, 787)
        Me.SplitContainer8.Name = "SplitContainer8"
        Me.SplitContainer8.Size = New System.Drawing.Size(120, 30)
        Me.SplitContainer8.SplitterDistance = 58
        Me.SplitContainer8.TabIndex = 59
        '
        'Button107
        '
        Me.Button107.Location = New System.Drawing.Point(374, 754)
        Me.Button107.Name = "Button107"
        Me.Button107.Size = New System.Drawing.Size(60, 25)
        Me.Button107.TabIndex = 33
        Me.Button107.Text = ""
        Me.Button107.UseVisualStyleBackColor = True
        Me.Button107.Enabled = False
        '
        'TextBox68
        '
        Me.TextBox68.Location = New System.Drawing.Point(676, 626)
        Me.TextBox68.Name = "TextBox68"
        Me.TextBox68.Size = New System.Drawing.Size(110, 20)
        Me.TextBox68.TabIndex = 20
        Me.TextBox68.Enabled = False
        '
        'Panel51
        '
        Me.Panel51.Location = New System.Drawing.Point(84, 787)
        Me.Panel51.Name = "Panel51"
        Me.Panel51.Size = New System.Drawing.Size(60, 25)
        Me.Panel51.TabIndex = 49
        '
        'Button106
        '
        Me.Button106.Location = New System.Drawing.Point(298, 754)
        Me.Button106.Name = "Button106"
        Me.Button106.Size = New System.Drawing.Size(60, 25)
        Me.Button106.TabIndex = 32
        Me.Button106.Text = ""
        Me.Button106.UseVisualStyleBackColor = True
        '
        'Panel46
        '
        Me.Panel46.Controls.Add(Me.TextBox63)
        Me.Panel46.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel46.Location = New System.Drawing.Point(398, 8)
        Me.Panel46.Name = "Panel46"
        Me.Panel46.Size = New System.Drawing.Size(200, 36)
        Me.Panel46.TabIndex = 2
        '
        'TextBox63
        '
        Me.TextBox63.Location = New System.Drawing.Point(8, 8)
        Me.TextBox63.Name = "TextBox63"
        Me.TextBox63.Size = New System.Drawing.Size(110, 20)
        Me.TextBox63.TabIndex = 0
        '
        'Panel45
        '
        Me.Panel45.Location = New System.Drawing.Point(1286, 754)
        Me.Panel45.Name = "Panel45"
        Me.Panel45.Size = New System.Drawing.Size(60, 25)
        Me.Panel45.TabIndex = 45
        '
        'Label269
        '
        Me.Label269.AutoSize = True
        Me.Label269.Location = New System.Drawing.Point(8, 11)
        Me.Label269.Name = "Label269"
        Me.Label269.Size = New System.Drawing.Size(168, 13)
        Me.Label269.TabIndex = 0
        Me.Label269.Text = "Materiales del cliente"
        '
        'Panel44
        '
        Me.Panel44.Location = New System.Drawing.Point(1210, 754)
        Me.Panel44.Name = "Panel44"
        Me.Panel44.Size = New System.Drawing.Size(60, 25)
        Me.Panel44.TabIndex = 44
        '
        'Button100
        '
        Me.Button100.Location = New System.Drawing.Point(614, 8)
        Me.Button100.Name = "Button100"
        Me.Button100.Size = New System.Drawing.Size(124, 25)
        Me.Button100.TabIndex = 3
        Me.Button100.Text = "Ver materiales"
        Me.Button100.UseVisualStyleBackColor = True
        '
        'Panel43
        '
        Me.Panel43.Controls.Add(Me.RadioButton70)
        Me.Panel43.Controls.Add(Me.RadioButton71)
        Me.Panel43.Controls.Add(Me.RadioButton72)
        Me.Panel43.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel43.Location = New System.Drawing.Point(182, 8)
        Me.Panel43.Name = "Panel43"
        Me.Panel43.Size = New System.Drawing.Size(212, 33)
        Me.Panel43.TabIndex = 1
        '
        'RadioButton72
        '
        Me.RadioButton72.Location = New System.Drawing.Point(126, 8)
        Me.RadioButton72.Name = "RadioButton72"
        Me.RadioButton72.Size = New System.Drawing.Size(30, 17)
        Me.RadioButton72.TabIndex = 2
        Me.RadioButton72.Text = "Sin cliente"
        Me.RadioButton72.UseVisualStyleBackColor = True
        Me.RadioButton72.AutoSize = True
        '
        'RadioButton71
        '
        Me.RadioButton71.Location = New System.Drawing.Point(62, 8)
        Me.RadioButton71.Name = "RadioButton71"
        Me.RadioButton71.Size = New System.Drawing.Size(30, 17)
        Me.RadioButton71.TabIndex = 1
        Me.RadioButton71.Text = "Cliente"
        Me.RadioButton71.UseVisualStyleBackColor = True
        Me.RadioButton71.AutoSize = True
        '
        'RadioButton70
        '
        Me.RadioButton70.Location = New System.Drawing.Point(4, 8)
        Me.RadioButton70.Name = "RadioButton70"
        Me.RadioButton70.Size = New System.Drawing.Size(30, 17)
        Me.RadioButton70.TabIndex = 0
        Me.RadioButton70.Text = "Todos"
        Me.RadioButton70.UseVisualStyleBackColor = True
        Me.RadioButton70.AutoSize = True
        Me.RadioButton70.Checked = True
        '
        'DataGridView22
        '
        Me.DataGridView22.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView22.Location = New System.Drawing.Point(8, 52)
        Me.DataGridView22.Name = "DataGridView22"
        Me.DataGridView22.Size = New System.Drawing.Size(1490, 260)
        Me.DataGridView22.TabIndex = 5
        '
        'Isometrico
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1540, 900)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.ComboBox23)
        Me.Controls.Add(Me.Label35)
        Me.Controls.Add(Me.ComboBox30)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Button52)
        Me.Controls.Add(Me.Label38)
        Me.Controls.Add(Me.ComboBox26)
        Me.Controls.Add(Me.Label79)
        Me.Controls.Add(Me.DateTimePicker26)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "Isometrico"
        Me.Text = "Isométricos"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Aleado_14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inox_14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AC_14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Aleado_13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inox_13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AC_13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Aleado_12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inox_12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AC_12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Aleado_11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inox_11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AC_11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Aleado_10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inox_10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AC_10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Aleado_9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inox_9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AC_9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Aleado_8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inox_8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AC_8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Aleado_7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inox_7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AC_7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Aleado_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inox_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AC_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Aleado_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inox_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AC_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Aleado_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inox_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AC_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Aleado_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inox_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AC_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Aleado_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inox_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AC_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Aleado_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inox_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AC_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView22, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel43.ResumeLayout(False)
        Me.Panel43.PerformLayout()
        Me.Panel44.ResumeLayout(False)
        Me.Panel44.PerformLayout()
        Me.Panel45.ResumeLayout(False)
        Me.Panel45.PerformLayout()
        Me.Panel46.ResumeLayout(False)
        Me.Panel46.PerformLayout()
        Me.Panel51.ResumeLayout(False)
        Me.Panel51.PerformLayout()
        Me.SplitContainer8.Panel1.ResumeLayout(False)
        Me.SplitContainer8.Panel2.ResumeLayout(False)
        Me.SplitContainer8.ResumeLayout(False)
        Me.SplitContainer9.Panel1.ResumeLayout(False)
        Me.SplitContainer9.Panel2.ResumeLayout(False)
        Me.SplitContainer9.ResumeLayout(False)
        Me.Panel56.ResumeLayout(False)
        Me.Panel56.PerformLayout()
        Me.SplitContainer18.Panel1.ResumeLayout(False)
        Me.SplitContainer18.Panel2.ResumeLayout(False)
        Me.SplitContainer18.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer6.Panel1.ResumeLayout(False)
        Me.SplitContainer6.Panel2.ResumeLayout(False)
        Me.SplitContainer6.ResumeLayout(False)
        Me.Panel49.ResumeLayout(False)
        Me.Panel49.PerformLayout()
        Me.Panel47.ResumeLayout(False)
        Me.Panel47.PerformLayout()
        Me.Panel48.ResumeLayout(False)
        Me.Panel48.PerformLayout()
        Me.SplitContainer7.Panel1.ResumeLayout(False)
        Me.SplitContainer7.Panel2.ResumeLayout(False)
        Me.SplitContainer7.ResumeLayout(False)
        Me.SplitContainer11.Panel1.ResumeLayout(False)
        Me.SplitContainer11.Panel2.ResumeLayout(False)
        Me.SplitContainer11.ResumeLayout(False)
        Me.Panel53.ResumeLayout(False)
        Me.Panel53.PerformLayout()
        Me.SplitContainer15.Panel1.ResumeLayout(False)
        Me.SplitContainer15.Panel2.ResumeLayout(False)
        Me.SplitContainer15.ResumeLayout(False)
        Me.SplitContainer14.Panel1.ResumeLayout(False)
        Me.SplitContainer14.Panel2.ResumeLayout(False)
        Me.SplitContainer14.ResumeLayout(False)
        Me.SplitContainer13.Panel1.ResumeLayout(False)
        Me.SplitContainer13.Panel2.ResumeLayout(False)
        Me.SplitContainer13.ResumeLayout(False)
        Me.SplitContainer12.Panel1.ResumeLayout(False)
        Me.SplitContainer12.Panel2.ResumeLayout(False)
        Me.SplitContainer12.ResumeLayout(False)
        Me.Panel54.ResumeLayout(False)
        Me.Panel54.PerformLayout()
        Me.Panel55.ResumeLayout(False)
        Me.Panel55.PerformLayout()
        Me.SplitContainer23.Panel1.ResumeLayout(False)
        Me.SplitContainer23.Panel2.ResumeLayout(False)
        Me.SplitContainer23.ResumeLayout(False)
        Me.SplitContainer10.Panel1.ResumeLayout(False)
        Me.SplitContainer10.Panel2.ResumeLayout(False)
        Me.SplitContainer10.ResumeLayout(False)
        Me.SplitContainer22.Panel1.ResumeLayout(False)
        Me.SplitContainer22.Panel2.ResumeLayout(False)
        Me.SplitContainer22.ResumeLayout(False)
        Me.SplitContainer21.Panel1.ResumeLayout(False)
        Me.SplitContainer21.Panel2.ResumeLayout(False)
        Me.SplitContainer21.ResumeLayout(False)
        Me.SplitContainer20.Panel1.ResumeLayout(False)
        Me.SplitContainer20.Panel2.ResumeLayout(False)
        Me.SplitContainer20.ResumeLayout(False)
        Me.SplitContainer19.Panel1.ResumeLayout(False)
        Me.SplitContainer19.Panel2.ResumeLayout(False)
        Me.SplitContainer19.ResumeLayout(False)
        Me.SplitContainer17.Panel1.ResumeLayout(False)
        Me.SplitContainer17.Panel2.ResumeLayout(False)
        Me.SplitContainer17.ResumeLayout(False)
        Me.SplitContainer16.Panel1.ResumeLayout(False)
        Me.SplitContainer16.Panel2.ResumeLayout(False)
        Me.SplitContainer16.ResumeLayout(False)
        Me.SplitContainer5.Panel1.ResumeLayout(False)
        Me.SplitContainer5.Panel2.ResumeLayout(False)
        Me.SplitContainer5.ResumeLayout(False)
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        Me.SplitContainer4.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TabPage17.ResumeLayout(False)
        Me.TabPage17.PerformLayout()
        Me.TabPage16.ResumeLayout(False)
        Me.TabPage16.PerformLayout()
        Me.Panel42.ResumeLayout(False)
        Me.Panel42.PerformLayout()
        Me.Panel39.ResumeLayout(False)
        Me.Panel39.PerformLayout()
        Me.Panel40.ResumeLayout(False)
        Me.Panel40.PerformLayout()
        Me.Panel41.ResumeLayout(False)
        Me.Panel41.PerformLayout()
        Me.Panel38.ResumeLayout(False)
        Me.Panel38.PerformLayout()
        Me.Panel37.ResumeLayout(False)
        Me.Panel37.PerformLayout()
        Me.Panel36.ResumeLayout(False)
        Me.Panel36.PerformLayout()
        Me.Panel35.ResumeLayout(False)
        Me.Panel35.PerformLayout()
        Me.Panel34.ResumeLayout(False)
        Me.Panel34.PerformLayout()
        Me.Panel33.ResumeLayout(False)
        Me.Panel33.PerformLayout()
        Me.Panel32.ResumeLayout(False)
        Me.Panel32.PerformLayout()
        Me.Panel28.ResumeLayout(False)
        Me.Panel28.PerformLayout()
        Me.Panel30.ResumeLayout(False)
        Me.Panel30.PerformLayout()
        Me.Panel31.ResumeLayout(False)
        Me.Panel31.PerformLayout()
        Me.Panel29.ResumeLayout(False)
        Me.Panel29.PerformLayout()
        Me.TabPage15.ResumeLayout(False)
        Me.TabPage15.PerformLayout()
        Me.Panel26.ResumeLayout(False)
        Me.Panel26.PerformLayout()
        Me.GroupBox50.ResumeLayout(False)
        Me.GroupBox50.PerformLayout()
        Me.Panel27.ResumeLayout(False)
        Me.Panel27.PerformLayout()
        Me.Panel25.ResumeLayout(False)
        Me.Panel25.PerformLayout()
        Me.GroupBox46.ResumeLayout(False)
        Me.GroupBox46.PerformLayout()
        Me.GroupBox48.ResumeLayout(False)
        Me.GroupBox48.PerformLayout()
        Me.GroupBox49.ResumeLayout(False)
        Me.GroupBox49.PerformLayout()
        Me.TabPage14.ResumeLayout(False)
        Me.TabPage14.PerformLayout()
        Me.Panel23.ResumeLayout(False)
        Me.Panel23.PerformLayout()
        Me.Panel24.ResumeLayout(False)
        Me.Panel24.PerformLayout()
        Me.Panel20.ResumeLayout(False)
        Me.Panel20.PerformLayout()
        Me.Panel21.ResumeLayout(False)
        Me.Panel21.PerformLayout()
        Me.Panel22.ResumeLayout(False)
        Me.Panel22.PerformLayout()
        Me.Panel18.ResumeLayout(False)
        Me.Panel18.PerformLayout()
        Me.Panel19.ResumeLayout(False)
        Me.Panel19.PerformLayout()
        Me.TabPage13.ResumeLayout(False)
        Me.TabPage13.PerformLayout()
        Me.GroupBox45.ResumeLayout(False)
        Me.GroupBox45.PerformLayout()
        Me.GroupBox44.ResumeLayout(False)
        Me.GroupBox44.PerformLayout()
        Me.GroupBox43.ResumeLayout(False)
        Me.GroupBox43.PerformLayout()
        Me.Panel17.ResumeLayout(False)
        Me.Panel17.PerformLayout()
        Me.Panel16.ResumeLayout(False)
        Me.Panel16.PerformLayout()
        Me.GroupBox42.ResumeLayout(False)
        Me.GroupBox42.PerformLayout()
        Me.Panel15.ResumeLayout(False)
        Me.Panel15.PerformLayout()
        Me.GroupBox41.ResumeLayout(False)
        Me.GroupBox41.PerformLayout()
        Me.Panel14.ResumeLayout(False)
        Me.Panel14.PerformLayout()
        Me.GroupBox40.ResumeLayout(False)
        Me.GroupBox40.PerformLayout()
        Me.GroupBox38.ResumeLayout(False)
        Me.GroupBox38.PerformLayout()
        Me.GroupBox39.ResumeLayout(False)
        Me.GroupBox39.PerformLayout()
        Me.Panel13.ResumeLayout(False)
        Me.Panel13.PerformLayout()
        Me.TabPage12.ResumeLayout(False)
        Me.TabPage12.PerformLayout()
        Me.Panel12.ResumeLayout(False)
        Me.Panel12.PerformLayout()
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.TabPage11.ResumeLayout(False)
        Me.TabPage11.PerformLayout()
        Me.TabPage10.ResumeLayout(False)
        Me.TabPage10.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage8.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage9.ResumeLayout(False)
        Me.TabPage9.PerformLayout()
        Me.GroupBox36.ResumeLayout(False)
        Me.GroupBox36.PerformLayout()
        Me.GroupBox35.ResumeLayout(False)
        Me.GroupBox35.PerformLayout()
        Me.GroupBox34.ResumeLayout(False)
        Me.GroupBox34.PerformLayout()
        Me.GroupBox33.ResumeLayout(False)
        Me.GroupBox33.PerformLayout()
        Me.GroupBox32.ResumeLayout(False)
        Me.GroupBox32.PerformLayout()
        Me.GroupBox31.ResumeLayout(False)
        Me.GroupBox31.PerformLayout()
        Me.GroupBox30.ResumeLayout(False)
        Me.GroupBox30.PerformLayout()
        Me.GroupBox29.ResumeLayout(False)
        Me.GroupBox29.PerformLayout()
        Me.GroupBox28.ResumeLayout(False)
        Me.GroupBox28.PerformLayout()
        Me.GroupBox27.ResumeLayout(False)
        Me.GroupBox27.PerformLayout()
        Me.GroupBox26.ResumeLayout(False)
        Me.GroupBox26.PerformLayout()
        Me.GroupBox25.ResumeLayout(False)
        Me.GroupBox25.PerformLayout()
        Me.GroupBox24.ResumeLayout(False)
        Me.GroupBox24.PerformLayout()
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox22.PerformLayout()
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox21.PerformLayout()
        Me.GroupBox51_01.ResumeLayout(False)
        Me.GroupBox51_01.PerformLayout()
        Me.GroupBox50_02.ResumeLayout(False)
        Me.GroupBox50_02.PerformLayout()
        Me.GroupBox49_03.ResumeLayout(False)
        Me.GroupBox49_03.PerformLayout()
        Me.GroupBox48_04.ResumeLayout(False)
        Me.GroupBox48_04.PerformLayout()
        Me.GroupBox47_05.ResumeLayout(False)
        Me.GroupBox47_05.PerformLayout()
        Me.GroupBox46_06.ResumeLayout(False)
        Me.GroupBox46_06.PerformLayout()
        Me.GroupBox45_07.ResumeLayout(False)
        Me.GroupBox45_07.PerformLayout()
        Me.GroupBox44_08.ResumeLayout(False)
        Me.GroupBox44_08.PerformLayout()
        Me.GroupBox43_09.ResumeLayout(False)
        Me.GroupBox43_09.PerformLayout()
        Me.GroupBox42_11.ResumeLayout(False)
        Me.GroupBox42_11.PerformLayout()
        Me.GroupBox41_12.ResumeLayout(False)
        Me.GroupBox41_12.PerformLayout()
        Me.GroupBox40_13.ResumeLayout(False)
        Me.GroupBox40_13.PerformLayout()
        Me.GroupBox39_14.ResumeLayout(False)
        Me.GroupBox39_14.PerformLayout()
        Me.GroupBox38_15.ResumeLayout(False)
        Me.GroupBox38_15.PerformLayout()
        Me.GroupBox37.ResumeLayout(False)
        Me.GroupBox37.PerformLayout()
        Me.GroupBox22_01.ResumeLayout(False)
        Me.GroupBox22_01.PerformLayout()
        Me.GroupBox24_02.ResumeLayout(False)
        Me.GroupBox24_02.PerformLayout()
        Me.GroupBox25_03.ResumeLayout(False)
        Me.GroupBox25_03.PerformLayout()
        Me.GroupBox26_04.ResumeLayout(False)
        Me.GroupBox26_04.PerformLayout()
        Me.GroupBox27_05.ResumeLayout(False)
        Me.GroupBox27_05.PerformLayout()
        Me.GroupBox28_06.ResumeLayout(False)
        Me.GroupBox28_06.PerformLayout()
        Me.GroupBox29_07.ResumeLayout(False)
        Me.GroupBox29_07.PerformLayout()
        Me.GroupBox30_08.ResumeLayout(False)
        Me.GroupBox30_08.PerformLayout()
        Me.GroupBox31_09.ResumeLayout(False)
        Me.GroupBox31_09.PerformLayout()
        Me.GroupBox32_11.ResumeLayout(False)
        Me.GroupBox32_11.PerformLayout()
        Me.GroupBox33_12.ResumeLayout(False)
        Me.GroupBox33_12.PerformLayout()
        Me.GroupBox34_13.ResumeLayout(False)
        Me.GroupBox34_13.PerformLayout()
        Me.GroupBox35_14.ResumeLayout(False)
        Me.GroupBox35_14.PerformLayout()
        Me.GroupBox36_15.ResumeLayout(False)
        Me.GroupBox36_15.PerformLayout()
        Me.GroupBox23.ResumeLayout(False)
        Me.GroupBox23.PerformLayout()
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox20.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.TabPage19.ResumeLayout(False)
        Me.TabPage19.PerformLayout()
        Me.TabControl4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents ComboBox2 As ComboBox
    Friend WithEvents ComboBox3 As ComboBox
    Friend WithEvents ComboBox4 As ComboBox
    Friend WithEvents ComboBox5 As ComboBox
    Friend WithEvents ComboBox6 As ComboBox
    Friend WithEvents ComboBox7 As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents Button3 As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents ComboBox13 As ComboBox
    Friend WithEvents ComboBox12 As ComboBox
    Friend WithEvents ComboBox11 As ComboBox
    Friend WithEvents ComboBox10 As ComboBox
    Friend WithEvents ComboBox9 As ComboBox
    Friend WithEvents ComboBox8 As ComboBox
    Friend WithEvents Label15 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents Label17 As Label
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents DateTimePicker1 As DateTimePicker
    Friend WithEvents DateTimePicker2 As DateTimePicker
    Friend WithEvents Label25 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents Label26 As Label
    Friend WithEvents TextBox5 As TextBox
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents Button9 As Button
    Friend WithEvents Button10 As Button
    Friend WithEvents Button11 As Button
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents DateTimePicker5 As DateTimePicker
    Friend WithEvents DateTimePicker4 As DateTimePicker
    Friend WithEvents DateTimePicker3 As DateTimePicker
    Friend WithEvents CheckBox3 As CheckBox
    Friend WithEvents CheckBox2 As CheckBox
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents TabControl4 As TabControl
    Friend WithEvents TabPage19 As TabPage
    Friend WithEvents Button14 As Button
    Friend WithEvents Label32 As Label
    Friend WithEvents DateTimePicker9 As DateTimePicker
    Friend WithEvents Label29 As Label
    Friend WithEvents ComboBox22 As ComboBox
    Friend WithEvents DateTimePicker7 As DateTimePicker
    Friend WithEvents Label30 As Label
    Friend WithEvents Label31 As Label
    Friend WithEvents ComboBox21 As ComboBox
    Friend WithEvents Label73 As Label
End Class
