Partial Class Resumen_Asunto
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.BindingSource1 = New System.Windows.Forms.BindingSource()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.DateTimePicker3 = New System.Windows.Forms.DateTimePicker()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.DateTimePicker4 = New System.Windows.Forms.DateTimePicker()
        Me.DataGridView3 = New System.Windows.Forms.DataGridView()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.DataGridView4 = New System.Windows.Forms.DataGridView()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.RadioButton10 = New System.Windows.Forms.RadioButton()
        Me.RadioButton9 = New System.Windows.Forms.RadioButton()
        Me.RadioButton8 = New System.Windows.Forms.RadioButton()
        Me.RadioButton7 = New System.Windows.Forms.RadioButton()
        Me.RadioButton6 = New System.Windows.Forms.RadioButton()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Chart5 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Chart6 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Chart3 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Chart4 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Chart2 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.Chart8 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Chart7 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.DataGridView5 = New System.Windows.Forms.DataGridView()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.DateTimePicker5 = New System.Windows.Forms.DateTimePicker()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TextBox14 = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TextBox15 = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.TextBox16 = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.DateTimePicker6 = New System.Windows.Forms.DateTimePicker()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.RadioButton11 = New System.Windows.Forms.RadioButton()
        Me.RadioButton12 = New System.Windows.Forms.RadioButton()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.DataGridView6 = New System.Windows.Forms.DataGridView()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.TextBox27 = New System.Windows.Forms.TextBox()
        Me.TextBox28 = New System.Windows.Forms.TextBox()
        Me.TextBox25 = New System.Windows.Forms.TextBox()
        Me.TextBox26 = New System.Windows.Forms.TextBox()
        Me.TextBox24 = New System.Windows.Forms.TextBox()
        Me.TextBox23 = New System.Windows.Forms.TextBox()
        Me.Chart9 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TextBox17 = New System.Windows.Forms.TextBox()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.TextBox19 = New System.Windows.Forms.TextBox()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.RadioButton13 = New System.Windows.Forms.RadioButton()
        Me.RadioButton14 = New System.Windows.Forms.RadioButton()
        Me.TextBox20 = New System.Windows.Forms.TextBox()
        Me.TextBox21 = New System.Windows.Forms.TextBox()
        Me.TextBox22 = New System.Windows.Forms.TextBox()
        Me.TextBox29 = New System.Windows.Forms.TextBox()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Chart10 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.RadioButton15 = New System.Windows.Forms.RadioButton()
        Me.RadioButton16 = New System.Windows.Forms.RadioButton()
        Me.DataGridView7 = New System.Windows.Forms.DataGridView()
        Me.TextBox30 = New System.Windows.Forms.TextBox()
        Me.TextBox31 = New System.Windows.Forms.TextBox()
        Me.TextBox32 = New System.Windows.Forms.TextBox()
        Me.TextBox33 = New System.Windows.Forms.TextBox()
        Me.BackgroundWorker_cargarDatos = New System.ComponentModel.BackgroundWorker()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.TextBox44 = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.TextBox40 = New System.Windows.Forms.TextBox()
        Me.TextBox41 = New System.Windows.Forms.TextBox()
        Me.TextBox42 = New System.Windows.Forms.TextBox()
        Me.TextBox43 = New System.Windows.Forms.TextBox()
        Me.DataGridView9 = New System.Windows.Forms.DataGridView()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.TextBox39 = New System.Windows.Forms.TextBox()
        Me.RadioButton17 = New System.Windows.Forms.RadioButton()
        Me.RadioButton18 = New System.Windows.Forms.RadioButton()
        Me.TextBox34 = New System.Windows.Forms.TextBox()
        Me.TextBox35 = New System.Windows.Forms.TextBox()
        Me.TextBox36 = New System.Windows.Forms.TextBox()
        Me.TextBox37 = New System.Windows.Forms.TextBox()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.RadioButton19 = New System.Windows.Forms.RadioButton()
        Me.RadioButton20 = New System.Windows.Forms.RadioButton()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.TextBox38 = New System.Windows.Forms.TextBox()
        Me.DataGridView8 = New System.Windows.Forms.DataGridView()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.RadioButton21 = New System.Windows.Forms.RadioButton()
        Me.RadioButton22 = New System.Windows.Forms.RadioButton()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.RadioButton23 = New System.Windows.Forms.RadioButton()
        Me.RadioButton24 = New System.Windows.Forms.RadioButton()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.TextBox45 = New System.Windows.Forms.TextBox()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.Panel15 = New System.Windows.Forms.Panel()
        Me.RadioButton33 = New System.Windows.Forms.RadioButton()
        Me.RadioButton34 = New System.Windows.Forms.RadioButton()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.RadioButton29 = New System.Windows.Forms.RadioButton()
        Me.RadioButton30 = New System.Windows.Forms.RadioButton()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.RadioButton27 = New System.Windows.Forms.RadioButton()
        Me.RadioButton28 = New System.Windows.Forms.RadioButton()
        Me.RadioButton25 = New System.Windows.Forms.RadioButton()
        Me.RadioButton26 = New System.Windows.Forms.RadioButton()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.TextBox46 = New System.Windows.Forms.TextBox()
        Me.TextBox47 = New System.Windows.Forms.TextBox()
        Me.TextBox48 = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.DateTimePicker7 = New System.Windows.Forms.DateTimePicker()
        Me.TextBox49 = New System.Windows.Forms.TextBox()
        Me.TextBox50 = New System.Windows.Forms.TextBox()
        Me.TextBox54 = New System.Windows.Forms.TextBox()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.DataGridView10 = New System.Windows.Forms.DataGridView()
        Me.DateTimePicker8 = New System.Windows.Forms.DateTimePicker()
        Me.RadioButton31 = New System.Windows.Forms.RadioButton()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.TextBox55 = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.TextBox53 = New System.Windows.Forms.TextBox()
        Me.Panel16 = New System.Windows.Forms.Panel()
        Me.RadioButton36 = New System.Windows.Forms.RadioButton()
        Me.RadioButton37 = New System.Windows.Forms.RadioButton()
        Me.Panel14 = New System.Windows.Forms.Panel()
        Me.RadioButton32 = New System.Windows.Forms.RadioButton()
        Me.RadioButton35 = New System.Windows.Forms.RadioButton()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.DateTimePicker9 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker10 = New System.Windows.Forms.DateTimePicker()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Panel18 = New System.Windows.Forms.Panel()
        Me.RadioButton40 = New System.Windows.Forms.RadioButton()
        Me.RadioButton41 = New System.Windows.Forms.RadioButton()
        Me.RadioButton42 = New System.Windows.Forms.RadioButton()
        Me.TextBox51 = New System.Windows.Forms.TextBox()
        Me.TextBox52 = New System.Windows.Forms.TextBox()
        Me.TextBox56 = New System.Windows.Forms.TextBox()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.Panel23 = New System.Windows.Forms.Panel()
        Me.Panel22 = New System.Windows.Forms.Panel()
        Me.RadioButton38 = New System.Windows.Forms.RadioButton()
        Me.RadioButton54 = New System.Windows.Forms.RadioButton()
        Me.TextBox57 = New System.Windows.Forms.TextBox()
        Me.TextBox58 = New System.Windows.Forms.TextBox()
        Me.TextBox59 = New System.Windows.Forms.TextBox()
        Me.DataGridView11 = New System.Windows.Forms.DataGridView()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Panel21 = New System.Windows.Forms.Panel()
        Me.RadioButton53 = New System.Windows.Forms.RadioButton()
        Me.RadioButton52 = New System.Windows.Forms.RadioButton()
        Me.RadioButton51 = New System.Windows.Forms.RadioButton()
        Me.Panel20 = New System.Windows.Forms.Panel()
        Me.RadioButton44 = New System.Windows.Forms.RadioButton()
        Me.RadioButton45 = New System.Windows.Forms.RadioButton()
        Me.Panel19 = New System.Windows.Forms.Panel()
        Me.RadioButton46 = New System.Windows.Forms.RadioButton()
        Me.RadioButton47 = New System.Windows.Forms.RadioButton()
        Me.Panel17 = New System.Windows.Forms.Panel()
        Me.RadioButton39 = New System.Windows.Forms.RadioButton()
        Me.RadioButton43 = New System.Windows.Forms.RadioButton()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.DateTimePicker11 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker12 = New System.Windows.Forms.DateTimePicker()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.TextBox60 = New System.Windows.Forms.TextBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.RadioButton48 = New System.Windows.Forms.RadioButton()
        Me.TextBox62 = New System.Windows.Forms.TextBox()
        Me.TextBox61 = New System.Windows.Forms.TextBox()
        Me.Chart11 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Chart16 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Chart13 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Chart15 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Chart12 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Chart14 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Panel24 = New System.Windows.Forms.Panel()
        Me.RadioButton49 = New System.Windows.Forms.RadioButton()
        Me.RadioButton50 = New System.Windows.Forms.RadioButton()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.TextBox63 = New System.Windows.Forms.TextBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.TextBox64 = New System.Windows.Forms.TextBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Panel26 = New System.Windows.Forms.Panel()
        Me.RadioButton57 = New System.Windows.Forms.RadioButton()
        Me.RadioButton58 = New System.Windows.Forms.RadioButton()
        Me.TabPage11 = New System.Windows.Forms.TabPage()
        Me.Panel28 = New System.Windows.Forms.Panel()
        Me.RadioButton62 = New System.Windows.Forms.RadioButton()
        Me.RadioButton63 = New System.Windows.Forms.RadioButton()
        Me.RadioButton65 = New System.Windows.Forms.RadioButton()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.DateTimePicker13 = New System.Windows.Forms.DateTimePicker()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.DataGridView12 = New System.Windows.Forms.DataGridView()
        Me.DateTimePicker14 = New System.Windows.Forms.DateTimePicker()
        Me.RadioButton56 = New System.Windows.Forms.RadioButton()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.DataGridView13 = New System.Windows.Forms.DataGridView()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.TextBox71 = New System.Windows.Forms.TextBox()
        Me.TextBox72 = New System.Windows.Forms.TextBox()
        Me.TextBox73 = New System.Windows.Forms.TextBox()
        Me.TextBox70 = New System.Windows.Forms.TextBox()
        Me.TextBox65 = New System.Windows.Forms.TextBox()
        Me.TextBox66 = New System.Windows.Forms.TextBox()
        Me.TextBox67 = New System.Windows.Forms.TextBox()
        Me.TextBox68 = New System.Windows.Forms.TextBox()
        Me.TextBox69 = New System.Windows.Forms.TextBox()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.TextBox74 = New System.Windows.Forms.TextBox()
        Me.TextBox75 = New System.Windows.Forms.TextBox()
        Me.TextBox76 = New System.Windows.Forms.TextBox()
        Me.TabPage12 = New System.Windows.Forms.TabPage()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.DateTimePicker15 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker16 = New System.Windows.Forms.DateTimePicker()
        Me.Button27 = New System.Windows.Forms.Button()
        Me.Panel25 = New System.Windows.Forms.Panel()
        Me.RadioButton55 = New System.Windows.Forms.RadioButton()
        Me.RadioButton59 = New System.Windows.Forms.RadioButton()
        Me.Panel27 = New System.Windows.Forms.Panel()
        Me.RadioButton64 = New System.Windows.Forms.RadioButton()
        Me.RadioButton60 = New System.Windows.Forms.RadioButton()
        Me.RadioButton61 = New System.Windows.Forms.RadioButton()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Button26 = New System.Windows.Forms.Button()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.DataGridView16 = New System.Windows.Forms.DataGridView()
        Me.DataGridView15 = New System.Windows.Forms.DataGridView()
        Me.Button23 = New System.Windows.Forms.Button()
        Me.Button25 = New System.Windows.Forms.Button()
        Me.DataGridView14 = New System.Windows.Forms.DataGridView()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.ComboBox17 = New System.Windows.Forms.ComboBox()
        Me.TextBox79 = New System.Windows.Forms.TextBox()
        Me.TextBox78 = New System.Windows.Forms.TextBox()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.TextBox82 = New System.Windows.Forms.TextBox()
        Me.TextBox83 = New System.Windows.Forms.TextBox()
        Me.TextBox84 = New System.Windows.Forms.TextBox()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.TextBox81 = New System.Windows.Forms.TextBox()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.TextBox80 = New System.Windows.Forms.TextBox()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.TextBox85 = New System.Windows.Forms.TextBox()
        Me.TextBox86 = New System.Windows.Forms.TextBox()
        Me.TextBox87 = New System.Windows.Forms.TextBox()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.TextBox88 = New System.Windows.Forms.TextBox()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.TextBox89 = New System.Windows.Forms.TextBox()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.TextBox90 = New System.Windows.Forms.TextBox()
        Me.TextBox91 = New System.Windows.Forms.TextBox()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.TextBox92 = New System.Windows.Forms.TextBox()
        Me.TextBox77 = New System.Windows.Forms.TextBox()
        Me.Panel29 = New System.Windows.Forms.Panel()
        Me.RadioButton66 = New System.Windows.Forms.RadioButton()
        Me.RadioButton67 = New System.Windows.Forms.RadioButton()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.TabPage13 = New System.Windows.Forms.TabPage()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.TextBox94 = New System.Windows.Forms.TextBox()
        Me.TextBox95 = New System.Windows.Forms.TextBox()
        Me.TextBox96 = New System.Windows.Forms.TextBox()
        Me.DataGridView17 = New System.Windows.Forms.DataGridView()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.DateTimePicker17 = New System.Windows.Forms.DateTimePicker()
        Me.TextBox97 = New System.Windows.Forms.TextBox()
        Me.TextBox93 = New System.Windows.Forms.TextBox()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.TextBox102 = New System.Windows.Forms.TextBox()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.TextBox101 = New System.Windows.Forms.TextBox()
        Me.TextBox100 = New System.Windows.Forms.TextBox()
        Me.TextBox99 = New System.Windows.Forms.TextBox()
        Me.TextBox98 = New System.Windows.Forms.TextBox()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.TextBox103 = New System.Windows.Forms.TextBox()
        Me.TextBox104 = New System.Windows.Forms.TextBox()
        Me.Button28 = New System.Windows.Forms.Button()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.Button29 = New System.Windows.Forms.Button()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.TextBox105 = New System.Windows.Forms.TextBox()
        Me.TabPage14 = New System.Windows.Forms.TabPage()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Panel39 = New System.Windows.Forms.Panel()
        Me.Panel36 = New System.Windows.Forms.Panel()
        Me.TextBox106 = New System.Windows.Forms.TextBox()
        Me.Panel40 = New System.Windows.Forms.Panel()
        Me.Panel41 = New System.Windows.Forms.Panel()
        Me.Panel33 = New System.Windows.Forms.Panel()
        Me.Button32 = New System.Windows.Forms.Button()
        Me.Panel34 = New System.Windows.Forms.Panel()
        Me.Panel35 = New System.Windows.Forms.Panel()
        Me.Panel32 = New System.Windows.Forms.Panel()
        Me.Panel31 = New System.Windows.Forms.Panel()
        Me.Button36 = New System.Windows.Forms.Button()
        Me.Panel30 = New System.Windows.Forms.Panel()
        Me.DataGridView18 = New System.Windows.Forms.DataGridView()
        Me.Panel42 = New System.Windows.Forms.Panel()
        Me.TextBox108 = New System.Windows.Forms.TextBox()
        Me.DataGridView19 = New System.Windows.Forms.DataGridView()
        Me.Button30 = New System.Windows.Forms.Button()
        Me.Button31 = New System.Windows.Forms.Button()
        Me.Panel37 = New System.Windows.Forms.Panel()
        Me.DateTimePicker18 = New System.Windows.Forms.DateTimePicker()
        Me.Panel38 = New System.Windows.Forms.Panel()
        Me.Button33 = New System.Windows.Forms.Button()
        Me.DataGridView20 = New System.Windows.Forms.DataGridView()
        Me.TextBox107 = New System.Windows.Forms.TextBox()
        Me.TextBox110 = New System.Windows.Forms.TextBox()
        Me.TextBox109 = New System.Windows.Forms.TextBox()
        Me.TextBox111 = New System.Windows.Forms.TextBox()
        Me.Button34 = New System.Windows.Forms.Button()
        Me.TabPage15 = New System.Windows.Forms.TabPage()
        Me.Button37 = New System.Windows.Forms.Button()
        Me.ComboBox6 = New System.Windows.Forms.ComboBox()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.Button35 = New System.Windows.Forms.Button()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.DateTimePicker19 = New System.Windows.Forms.DateTimePicker()
        Me.Panel126 = New System.Windows.Forms.Panel()
        Me.Panel138 = New System.Windows.Forms.Panel()
        Me.TextBox183 = New System.Windows.Forms.TextBox()
        Me.Panel142 = New System.Windows.Forms.Panel()
        Me.Panel133 = New System.Windows.Forms.Panel()
        Me.TextBox180 = New System.Windows.Forms.TextBox()
        Me.Panel136 = New System.Windows.Forms.Panel()
        Me.Panel139 = New System.Windows.Forms.Panel()
        Me.TextBox181 = New System.Windows.Forms.TextBox()
        Me.Panel140 = New System.Windows.Forms.Panel()
        Me.Panel141 = New System.Windows.Forms.Panel()
        Me.TextBox182 = New System.Windows.Forms.TextBox()
        Me.Panel143 = New System.Windows.Forms.Panel()
        Me.TextBox184 = New System.Windows.Forms.TextBox()
        Me.Panel144 = New System.Windows.Forms.Panel()
        Me.Panel145 = New System.Windows.Forms.Panel()
        Me.Panel106 = New System.Windows.Forms.Panel()
        Me.Panel107 = New System.Windows.Forms.Panel()
        Me.TextBox169 = New System.Windows.Forms.TextBox()
        Me.Panel108 = New System.Windows.Forms.Panel()
        Me.Panel121 = New System.Windows.Forms.Panel()
        Me.Panel127 = New System.Windows.Forms.Panel()
        Me.TextBox172 = New System.Windows.Forms.TextBox()
        Me.Panel128 = New System.Windows.Forms.Panel()
        Me.Panel129 = New System.Windows.Forms.Panel()
        Me.TextBox177 = New System.Windows.Forms.TextBox()
        Me.Panel130 = New System.Windows.Forms.Panel()
        Me.Panel131 = New System.Windows.Forms.Panel()
        Me.Panel132 = New System.Windows.Forms.Panel()
        Me.Panel134 = New System.Windows.Forms.Panel()
        Me.TextBox178 = New System.Windows.Forms.TextBox()
        Me.Panel135 = New System.Windows.Forms.Panel()
        Me.Panel137 = New System.Windows.Forms.Panel()
        Me.TextBox179 = New System.Windows.Forms.TextBox()
        Me.Panel105 = New System.Windows.Forms.Panel()
        Me.Panel122 = New System.Windows.Forms.Panel()
        Me.TextBox176 = New System.Windows.Forms.TextBox()
        Me.Panel123 = New System.Windows.Forms.Panel()
        Me.Panel124 = New System.Windows.Forms.Panel()
        Me.Panel125 = New System.Windows.Forms.Panel()
        Me.Panel109 = New System.Windows.Forms.Panel()
        Me.TextBox170 = New System.Windows.Forms.TextBox()
        Me.Panel110 = New System.Windows.Forms.Panel()
        Me.Panel111 = New System.Windows.Forms.Panel()
        Me.TextBox171 = New System.Windows.Forms.TextBox()
        Me.Panel112 = New System.Windows.Forms.Panel()
        Me.Panel113 = New System.Windows.Forms.Panel()
        Me.Panel114 = New System.Windows.Forms.Panel()
        Me.Panel115 = New System.Windows.Forms.Panel()
        Me.Panel117 = New System.Windows.Forms.Panel()
        Me.Panel118 = New System.Windows.Forms.Panel()
        Me.Panel89 = New System.Windows.Forms.Panel()
        Me.Panel102 = New System.Windows.Forms.Panel()
        Me.Panel103 = New System.Windows.Forms.Panel()
        Me.Panel104 = New System.Windows.Forms.Panel()
        Me.TextBox168 = New System.Windows.Forms.TextBox()
        Me.Panel99 = New System.Windows.Forms.Panel()
        Me.TextBox162 = New System.Windows.Forms.TextBox()
        Me.Panel96 = New System.Windows.Forms.Panel()
        Me.Panel100 = New System.Windows.Forms.Panel()
        Me.TextBox163 = New System.Windows.Forms.TextBox()
        Me.Panel93 = New System.Windows.Forms.Panel()
        Me.Panel101 = New System.Windows.Forms.Panel()
        Me.TextBox164 = New System.Windows.Forms.TextBox()
        Me.Panel97 = New System.Windows.Forms.Panel()
        Me.Panel90 = New System.Windows.Forms.Panel()
        Me.Panel98 = New System.Windows.Forms.Panel()
        Me.TextBox165 = New System.Windows.Forms.TextBox()
        Me.Panel94 = New System.Windows.Forms.Panel()
        Me.Panel91 = New System.Windows.Forms.Panel()
        Me.Panel95 = New System.Windows.Forms.Panel()
        Me.TextBox166 = New System.Windows.Forms.TextBox()
        Me.Panel92 = New System.Windows.Forms.Panel()
        Me.TextBox167 = New System.Windows.Forms.TextBox()
        Me.Panel43 = New System.Windows.Forms.Panel()
        Me.Panel149 = New System.Windows.Forms.Panel()
        Me.TextBox115 = New System.Windows.Forms.TextBox()
        Me.Panel146 = New System.Windows.Forms.Panel()
        Me.TextBox114 = New System.Windows.Forms.TextBox()
        Me.Panel80 = New System.Windows.Forms.Panel()
        Me.Panel147 = New System.Windows.Forms.Panel()
        Me.TextBox112 = New System.Windows.Forms.TextBox()
        Me.Panel81 = New System.Windows.Forms.Panel()
        Me.TextBox147 = New System.Windows.Forms.TextBox()
        Me.Panel148 = New System.Windows.Forms.Panel()
        Me.TextBox113 = New System.Windows.Forms.TextBox()
        Me.Panel82 = New System.Windows.Forms.Panel()
        Me.TextBox161 = New System.Windows.Forms.TextBox()
        Me.Panel83 = New System.Windows.Forms.Panel()
        Me.Panel84 = New System.Windows.Forms.Panel()
        Me.Panel85 = New System.Windows.Forms.Panel()
        Me.TextBox146 = New System.Windows.Forms.TextBox()
        Me.Panel86 = New System.Windows.Forms.Panel()
        Me.TextBox145 = New System.Windows.Forms.TextBox()
        Me.Panel87 = New System.Windows.Forms.Panel()
        Me.TextBox160 = New System.Windows.Forms.TextBox()
        Me.Panel88 = New System.Windows.Forms.Panel()
        Me.TextBox159 = New System.Windows.Forms.TextBox()
        Me.Panel71 = New System.Windows.Forms.Panel()
        Me.Panel72 = New System.Windows.Forms.Panel()
        Me.TextBox144 = New System.Windows.Forms.TextBox()
        Me.Panel73 = New System.Windows.Forms.Panel()
        Me.TextBox158 = New System.Windows.Forms.TextBox()
        Me.Panel74 = New System.Windows.Forms.Panel()
        Me.Panel75 = New System.Windows.Forms.Panel()
        Me.Panel76 = New System.Windows.Forms.Panel()
        Me.TextBox143 = New System.Windows.Forms.TextBox()
        Me.Panel77 = New System.Windows.Forms.Panel()
        Me.TextBox142 = New System.Windows.Forms.TextBox()
        Me.Panel78 = New System.Windows.Forms.Panel()
        Me.TextBox157 = New System.Windows.Forms.TextBox()
        Me.Panel79 = New System.Windows.Forms.Panel()
        Me.TextBox156 = New System.Windows.Forms.TextBox()
        Me.Panel62 = New System.Windows.Forms.Panel()
        Me.Panel63 = New System.Windows.Forms.Panel()
        Me.TextBox141 = New System.Windows.Forms.TextBox()
        Me.Panel64 = New System.Windows.Forms.Panel()
        Me.TextBox155 = New System.Windows.Forms.TextBox()
        Me.Panel65 = New System.Windows.Forms.Panel()
        Me.Panel66 = New System.Windows.Forms.Panel()
        Me.Panel67 = New System.Windows.Forms.Panel()
        Me.TextBox140 = New System.Windows.Forms.TextBox()
        Me.Panel68 = New System.Windows.Forms.Panel()
        Me.TextBox139 = New System.Windows.Forms.TextBox()
        Me.Panel69 = New System.Windows.Forms.Panel()
        Me.TextBox154 = New System.Windows.Forms.TextBox()
        Me.Panel70 = New System.Windows.Forms.Panel()
        Me.TextBox153 = New System.Windows.Forms.TextBox()
        Me.Panel53 = New System.Windows.Forms.Panel()
        Me.Panel50 = New System.Windows.Forms.Panel()
        Me.Panel54 = New System.Windows.Forms.Panel()
        Me.TextBox138 = New System.Windows.Forms.TextBox()
        Me.Panel51 = New System.Windows.Forms.Panel()
        Me.TextBox130 = New System.Windows.Forms.TextBox()
        Me.Panel55 = New System.Windows.Forms.Panel()
        Me.TextBox152 = New System.Windows.Forms.TextBox()
        Me.Panel52 = New System.Windows.Forms.Panel()
        Me.TextBox149 = New System.Windows.Forms.TextBox()
        Me.Panel56 = New System.Windows.Forms.Panel()
        Me.Panel47 = New System.Windows.Forms.Panel()
        Me.Panel57 = New System.Windows.Forms.Panel()
        Me.Panel46 = New System.Windows.Forms.Panel()
        Me.Panel58 = New System.Windows.Forms.Panel()
        Me.TextBox132 = New System.Windows.Forms.TextBox()
        Me.Panel48 = New System.Windows.Forms.Panel()
        Me.TextBox123 = New System.Windows.Forms.TextBox()
        Me.Panel59 = New System.Windows.Forms.Panel()
        Me.TextBox131 = New System.Windows.Forms.TextBox()
        Me.Panel45 = New System.Windows.Forms.Panel()
        Me.TextBox121 = New System.Windows.Forms.TextBox()
        Me.Panel60 = New System.Windows.Forms.Panel()
        Me.TextBox151 = New System.Windows.Forms.TextBox()
        Me.Panel49 = New System.Windows.Forms.Panel()
        Me.TextBox148 = New System.Windows.Forms.TextBox()
        Me.Panel61 = New System.Windows.Forms.Panel()
        Me.TextBox150 = New System.Windows.Forms.TextBox()
        Me.Panel44 = New System.Windows.Forms.Panel()
        Me.TextBox122 = New System.Windows.Forms.TextBox()
        Me.Panel150 = New System.Windows.Forms.Panel()
        Me.Panel151 = New System.Windows.Forms.Panel()
        Me.TextBox116 = New System.Windows.Forms.TextBox()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.Panel152 = New System.Windows.Forms.Panel()
        Me.Panel153 = New System.Windows.Forms.Panel()
        Me.TextBox117 = New System.Windows.Forms.TextBox()
        Me.TextBox186 = New System.Windows.Forms.TextBox()
        Me.TextBox185 = New System.Windows.Forms.TextBox()
        Me.TextBox137 = New System.Windows.Forms.TextBox()
        Me.TextBox136 = New System.Windows.Forms.TextBox()
        Me.TextBox135 = New System.Windows.Forms.TextBox()
        Me.TextBox134 = New System.Windows.Forms.TextBox()
        Me.TextBox133 = New System.Windows.Forms.TextBox()
        Me.TextBox129 = New System.Windows.Forms.TextBox()
        Me.TextBox128 = New System.Windows.Forms.TextBox()
        Me.TextBox127 = New System.Windows.Forms.TextBox()
        Me.TextBox126 = New System.Windows.Forms.TextBox()
        Me.TextBox120 = New System.Windows.Forms.TextBox()
        Me.TextBox125 = New System.Windows.Forms.TextBox()
        Me.TextBox119 = New System.Windows.Forms.TextBox()
        Me.TextBox124 = New System.Windows.Forms.TextBox()
        Me.TextBox118 = New System.Windows.Forms.TextBox()
        Me.TextBox191 = New System.Windows.Forms.TextBox()
        Me.TextBox192 = New System.Windows.Forms.TextBox()
        Me.TextBox188 = New System.Windows.Forms.TextBox()
        Me.TextBox190 = New System.Windows.Forms.TextBox()
        Me.TextBox187 = New System.Windows.Forms.TextBox()
        Me.TextBox189 = New System.Windows.Forms.TextBox()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.TextBox193 = New System.Windows.Forms.TextBox()
        Me.Panel116 = New System.Windows.Forms.Panel()
        Me.TextBox173 = New System.Windows.Forms.TextBox()
        Me.Panel119 = New System.Windows.Forms.Panel()
        Me.TextBox174 = New System.Windows.Forms.TextBox()
        Me.Panel120 = New System.Windows.Forms.Panel()
        Me.TextBox175 = New System.Windows.Forms.TextBox()
        Me.TextBox198 = New System.Windows.Forms.TextBox()
        Me.TextBox197 = New System.Windows.Forms.TextBox()
        Me.TextBox196 = New System.Windows.Forms.TextBox()
        Me.TextBox195 = New System.Windows.Forms.TextBox()
        Me.TextBox194 = New System.Windows.Forms.TextBox()
        Me.TextBox209 = New System.Windows.Forms.TextBox()
        Me.TextBox212 = New System.Windows.Forms.TextBox()
        Me.TextBox215 = New System.Windows.Forms.TextBox()
        Me.TextBox208 = New System.Windows.Forms.TextBox()
        Me.TextBox211 = New System.Windows.Forms.TextBox()
        Me.TextBox207 = New System.Windows.Forms.TextBox()
        Me.TextBox214 = New System.Windows.Forms.TextBox()
        Me.TextBox210 = New System.Windows.Forms.TextBox()
        Me.TextBox213 = New System.Windows.Forms.TextBox()
        Me.TextBox206 = New System.Windows.Forms.TextBox()
        Me.TextBox202 = New System.Windows.Forms.TextBox()
        Me.TextBox203 = New System.Windows.Forms.TextBox()
        Me.TextBox204 = New System.Windows.Forms.TextBox()
        Me.TextBox199 = New System.Windows.Forms.TextBox()
        Me.TextBox205 = New System.Windows.Forms.TextBox()
        Me.TextBox200 = New System.Windows.Forms.TextBox()
        Me.TextBox201 = New System.Windows.Forms.TextBox()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.Panel154 = New System.Windows.Forms.Panel()
        Me.TextBox216 = New System.Windows.Forms.TextBox()
        Me.Panel155 = New System.Windows.Forms.Panel()
        Me.TextBox217 = New System.Windows.Forms.TextBox()
        Me.Panel156 = New System.Windows.Forms.Panel()
        Me.TextBox218 = New System.Windows.Forms.TextBox()
        Me.Panel157 = New System.Windows.Forms.Panel()
        Me.TextBox219 = New System.Windows.Forms.TextBox()
        Me.Panel158 = New System.Windows.Forms.Panel()
        Me.TextBox220 = New System.Windows.Forms.TextBox()
        Me.Panel159 = New System.Windows.Forms.Panel()
        Me.TextBox221 = New System.Windows.Forms.TextBox()
        Me.Panel160 = New System.Windows.Forms.Panel()
        Me.TextBox222 = New System.Windows.Forms.TextBox()
        Me.Panel161 = New System.Windows.Forms.Panel()
        Me.TextBox223 = New System.Windows.Forms.TextBox()
        Me.Panel162 = New System.Windows.Forms.Panel()
        Me.TextBox224 = New System.Windows.Forms.TextBox()
        Me.Panel163 = New System.Windows.Forms.Panel()
        Me.TextBox225 = New System.Windows.Forms.TextBox()
        Me.Panel164 = New System.Windows.Forms.Panel()
        Me.TextBox226 = New System.Windows.Forms.TextBox()
        Me.Panel165 = New System.Windows.Forms.Panel()
        Me.TextBox227 = New System.Windows.Forms.TextBox()
        Me.Panel166 = New System.Windows.Forms.Panel()
        Me.TextBox228 = New System.Windows.Forms.TextBox()
        Me.Panel167 = New System.Windows.Forms.Panel()
        Me.TextBox229 = New System.Windows.Forms.TextBox()
        Me.Panel168 = New System.Windows.Forms.Panel()
        Me.TextBox230 = New System.Windows.Forms.TextBox()
        Me.Panel169 = New System.Windows.Forms.Panel()
        Me.TextBox231 = New System.Windows.Forms.TextBox()
        Me.Panel170 = New System.Windows.Forms.Panel()
        Me.TextBox232 = New System.Windows.Forms.TextBox()
        Me.Panel171 = New System.Windows.Forms.Panel()
        Me.TextBox233 = New System.Windows.Forms.TextBox()
        Me.Panel172 = New System.Windows.Forms.Panel()
        Me.TextBox234 = New System.Windows.Forms.TextBox()
        Me.Panel173 = New System.Windows.Forms.Panel()
        Me.TextBox235 = New System.Windows.Forms.TextBox()
        Me.Panel174 = New System.Windows.Forms.Panel()
        Me.TextBox236 = New System.Windows.Forms.TextBox()
        Me.Panel175 = New System.Windows.Forms.Panel()
        Me.TextBox237 = New System.Windows.Forms.TextBox()
        Me.Panel176 = New System.Windows.Forms.Panel()
        Me.TextBox238 = New System.Windows.Forms.TextBox()
        Me.Panel177 = New System.Windows.Forms.Panel()
        Me.Panel178 = New System.Windows.Forms.Panel()
        Me.TextBox239 = New System.Windows.Forms.TextBox()
        Me.Panel179 = New System.Windows.Forms.Panel()
        Me.TextBox240 = New System.Windows.Forms.TextBox()
        Me.Panel180 = New System.Windows.Forms.Panel()
        Me.TextBox241 = New System.Windows.Forms.TextBox()
        Me.Panel181 = New System.Windows.Forms.Panel()
        Me.TextBox242 = New System.Windows.Forms.TextBox()
        Me.Panel182 = New System.Windows.Forms.Panel()
        Me.TextBox243 = New System.Windows.Forms.TextBox()
        Me.Panel183 = New System.Windows.Forms.Panel()
        Me.TextBox244 = New System.Windows.Forms.TextBox()
        Me.Panel184 = New System.Windows.Forms.Panel()
        Me.TextBox245 = New System.Windows.Forms.TextBox()
        Me.Panel185 = New System.Windows.Forms.Panel()
        Me.TextBox246 = New System.Windows.Forms.TextBox()
        Me.Panel186 = New System.Windows.Forms.Panel()
        Me.TextBox247 = New System.Windows.Forms.TextBox()
        Me.Panel187 = New System.Windows.Forms.Panel()
        Me.TextBox248 = New System.Windows.Forms.TextBox()
        Me.Panel188 = New System.Windows.Forms.Panel()
        Me.TextBox249 = New System.Windows.Forms.TextBox()
        Me.Panel189 = New System.Windows.Forms.Panel()
        Me.TextBox254 = New System.Windows.Forms.TextBox()
        Me.Panel190 = New System.Windows.Forms.Panel()
        Me.TextBox250 = New System.Windows.Forms.TextBox()
        Me.Panel191 = New System.Windows.Forms.Panel()
        Me.TextBox251 = New System.Windows.Forms.TextBox()
        Me.Panel192 = New System.Windows.Forms.Panel()
        Me.TextBox252 = New System.Windows.Forms.TextBox()
        Me.Panel193 = New System.Windows.Forms.Panel()
        Me.TextBox253 = New System.Windows.Forms.TextBox()
        Me.TextBox255 = New System.Windows.Forms.TextBox()
        Me.Panel194 = New System.Windows.Forms.Panel()
        Me.TextBox256 = New System.Windows.Forms.TextBox()
        Me.Panel195 = New System.Windows.Forms.Panel()
        Me.TextBox257 = New System.Windows.Forms.TextBox()
        Me.Panel196 = New System.Windows.Forms.Panel()
        Me.TextBox258 = New System.Windows.Forms.TextBox()
        Me.DateTimePicker20 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.TabPage16 = New System.Windows.Forms.TabPage()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.Panel206 = New System.Windows.Forms.Panel()
        Me.SplitContainer13 = New System.Windows.Forms.SplitContainer()
        Me.Panel203 = New System.Windows.Forms.Panel()
        Me.SplitContainer10 = New System.Windows.Forms.SplitContainer()
        Me.Panel207 = New System.Windows.Forms.Panel()
        Me.SplitContainer14 = New System.Windows.Forms.SplitContainer()
        Me.Panel204 = New System.Windows.Forms.Panel()
        Me.SplitContainer11 = New System.Windows.Forms.SplitContainer()
        Me.Panel205 = New System.Windows.Forms.Panel()
        Me.SplitContainer12 = New System.Windows.Forms.SplitContainer()
        Me.Button43 = New System.Windows.Forms.Button()
        Me.ComboBox9 = New System.Windows.Forms.ComboBox()
        Me.Panel200 = New System.Windows.Forms.Panel()
        Me.SplitContainer7 = New System.Windows.Forms.SplitContainer()
        Me.Button42 = New System.Windows.Forms.Button()
        Me.ComboBox8 = New System.Windows.Forms.ComboBox()
        Me.Panel199 = New System.Windows.Forms.Panel()
        Me.SplitContainer6 = New System.Windows.Forms.SplitContainer()
        Me.Button39 = New System.Windows.Forms.Button()
        Me.ComboBox7 = New System.Windows.Forms.ComboBox()
        Me.Panel201 = New System.Windows.Forms.Panel()
        Me.SplitContainer8 = New System.Windows.Forms.SplitContainer()
        Me.Button41 = New System.Windows.Forms.Button()
        Me.DateTimePicker22 = New System.Windows.Forms.DateTimePicker()
        Me.Panel198 = New System.Windows.Forms.Panel()
        Me.SplitContainer5 = New System.Windows.Forms.SplitContainer()
        Me.Button38 = New System.Windows.Forms.Button()
        Me.TextBox259 = New System.Windows.Forms.TextBox()
        Me.Panel202 = New System.Windows.Forms.Panel()
        Me.SplitContainer9 = New System.Windows.Forms.SplitContainer()
        Me.Button40 = New System.Windows.Forms.Button()
        Me.DateTimePicker21 = New System.Windows.Forms.DateTimePicker()
        Me.Panel197 = New System.Windows.Forms.Panel()
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer()
        Me.Button44 = New System.Windows.Forms.Button()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.DataGridView21 = New System.Windows.Forms.DataGridView()
        Me.Panel208 = New System.Windows.Forms.Panel()
        Me.SplitContainer15 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer16 = New System.Windows.Forms.SplitContainer()
        Me.Panel209 = New System.Windows.Forms.Panel()
        Me.RadioButton68 = New System.Windows.Forms.RadioButton()
        Me.RadioButton69 = New System.Windows.Forms.RadioButton()
        Me.SplitContainer17 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer18 = New System.Windows.Forms.SplitContainer()
        Me.Button45 = New System.Windows.Forms.Button()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.TextBox260 = New System.Windows.Forms.TextBox()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.TextBox261 = New System.Windows.Forms.TextBox()
        Me.ComboBox11 = New System.Windows.Forms.ComboBox()
        Me.ComboBox10 = New System.Windows.Forms.ComboBox()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.TextBox263 = New System.Windows.Forms.TextBox()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.TextBox262 = New System.Windows.Forms.TextBox()
        Me.Button47 = New System.Windows.Forms.Button()
        Me.Button46 = New System.Windows.Forms.Button()
        Me.DateTimePicker26 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker25 = New System.Windows.Forms.DateTimePicker()
        Me.ComboBox13 = New System.Windows.Forms.ComboBox()
        Me.ComboBox14 = New System.Windows.Forms.ComboBox()
        Me.ComboBox15 = New System.Windows.Forms.ComboBox()
        Me.ComboBox18 = New System.Windows.Forms.ComboBox()
        Me.ComboBox16 = New System.Windows.Forms.ComboBox()
        Me.Panel210 = New System.Windows.Forms.Panel()
        Me.RadioButton70 = New System.Windows.Forms.RadioButton()
        Me.RadioButton71 = New System.Windows.Forms.RadioButton()
        Me.Panel211 = New System.Windows.Forms.Panel()
        Me.RadioButton72 = New System.Windows.Forms.RadioButton()
        Me.RadioButton73 = New System.Windows.Forms.RadioButton()
        Me.Panel212 = New System.Windows.Forms.Panel()
        Me.Button48 = New System.Windows.Forms.Button()
        Me.Panel213 = New System.Windows.Forms.Panel()
        Me.RadioButton74 = New System.Windows.Forms.RadioButton()
        Me.RadioButton75 = New System.Windows.Forms.RadioButton()
        Me.Panel214 = New System.Windows.Forms.Panel()
        Me.RadioButton76 = New System.Windows.Forms.RadioButton()
        Me.RadioButton77 = New System.Windows.Forms.RadioButton()
        Me.Panel215 = New System.Windows.Forms.Panel()
        Me.RadioButton78 = New System.Windows.Forms.RadioButton()
        Me.RadioButton79 = New System.Windows.Forms.RadioButton()
        Me.Panel216 = New System.Windows.Forms.Panel()
        Me.TextBox264 = New System.Windows.Forms.TextBox()
        Me.Panel217 = New System.Windows.Forms.Panel()
        Me.TextBox265 = New System.Windows.Forms.TextBox()
        Me.Panel218 = New System.Windows.Forms.Panel()
        Me.TextBox266 = New System.Windows.Forms.TextBox()
        Me.Panel219 = New System.Windows.Forms.Panel()
        Me.RadioButton80 = New System.Windows.Forms.RadioButton()
        Me.RadioButton81 = New System.Windows.Forms.RadioButton()
        Me.TabPage17 = New System.Windows.Forms.TabPage()
        Me.SplitContainer19 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer20 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Button79 = New System.Windows.Forms.Button()
        Me.Button78 = New System.Windows.Forms.Button()
        Me.Button77 = New System.Windows.Forms.Button()
        Me.Button76 = New System.Windows.Forms.Button()
        Me.Button75 = New System.Windows.Forms.Button()
        Me.Button74 = New System.Windows.Forms.Button()
        Me.Button70 = New System.Windows.Forms.Button()
        Me.Button69 = New System.Windows.Forms.Button()
        Me.Button68 = New System.Windows.Forms.Button()
        Me.Button67 = New System.Windows.Forms.Button()
        Me.Button66 = New System.Windows.Forms.Button()
        Me.Button64 = New System.Windows.Forms.Button()
        Me.Button60 = New System.Windows.Forms.Button()
        Me.Button59 = New System.Windows.Forms.Button()
        Me.Button57 = New System.Windows.Forms.Button()
        Me.Button56 = New System.Windows.Forms.Button()
        Me.Button54 = New System.Windows.Forms.Button()
        Me.Button50 = New System.Windows.Forms.Button()
        Me.Button49 = New System.Windows.Forms.Button()
        Me.DataGridView22 = New System.Windows.Forms.DataGridView()
        Me.DateTimePicker23 = New System.Windows.Forms.DateTimePicker()
        Me.Button71 = New System.Windows.Forms.Button()
        Me.DateTimePicker24 = New System.Windows.Forms.DateTimePicker()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SplitContainer21 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer23 = New System.Windows.Forms.SplitContainer()
        Me.DataGridView24 = New System.Windows.Forms.DataGridView()
        Me.SplitContainer22 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.DataGridView23 = New System.Windows.Forms.DataGridView()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.TextBox267 = New System.Windows.Forms.TextBox()
        Me.ComboBox12 = New System.Windows.Forms.ComboBox()
        Me.ComboBox19 = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.TextBox268 = New System.Windows.Forms.TextBox()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.TextBox269 = New System.Windows.Forms.TextBox()
        Me.TextBox270 = New System.Windows.Forms.TextBox()
        Me.TextBox271 = New System.Windows.Forms.TextBox()
        Me.TextBox272 = New System.Windows.Forms.TextBox()
        Me.TextBox273 = New System.Windows.Forms.TextBox()
        Me.TextBox274 = New System.Windows.Forms.TextBox()
        Me.TextBox275 = New System.Windows.Forms.TextBox()
        Me.TextBox276 = New System.Windows.Forms.TextBox()
        Me.TextBox277 = New System.Windows.Forms.TextBox()
        Me.TextBox279 = New System.Windows.Forms.TextBox()
        Me.TextBox278 = New System.Windows.Forms.TextBox()
        Me.Panel220 = New System.Windows.Forms.Panel()
        Me.Panel221 = New System.Windows.Forms.Panel()
        Me.RadioButton82 = New System.Windows.Forms.RadioButton()
        Me.RadioButton83 = New System.Windows.Forms.RadioButton()
        Me.Label119 = New System.Windows.Forms.Label()
        Me.Label118 = New System.Windows.Forms.Label()
        Me.Label117 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Button51 = New System.Windows.Forms.Button()
        Me.Button52 = New System.Windows.Forms.Button()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Button53 = New System.Windows.Forms.Button()
        Me.Button55 = New System.Windows.Forms.Button()
        Me.TextBox281 = New System.Windows.Forms.TextBox()
        Me.TextBox280 = New System.Windows.Forms.TextBox()
        Me.RadioButton84 = New System.Windows.Forms.RadioButton()
        Me.TabPage18 = New System.Windows.Forms.TabPage()
        Me.bt_mot_modificar = New System.Windows.Forms.Button()
        Me.bt_mot_supervisor = New System.Windows.Forms.Button()
        Me.cb_mot_supervisor = New System.Windows.Forms.ComboBox()
        Me.bt_mot_subasunto = New System.Windows.Forms.Button()
        Me.cb_mot_subasunto = New System.Windows.Forms.ComboBox()
        Me.bt_mot_jefe_equipo = New System.Windows.Forms.Button()
        Me.cb_mot_jefe_equipo = New System.Windows.Forms.ComboBox()
        Me.cb_mot_not_nueva = New System.Windows.Forms.ComboBox()
        Me.Button58 = New System.Windows.Forms.Button()
        Me.dtg_lineas_modificar = New System.Windows.Forms.DataGridView()
        Me.Label126 = New System.Windows.Forms.Label()
        Me.Label125 = New System.Windows.Forms.Label()
        Me.Label124 = New System.Windows.Forms.Label()
        Me.Label123 = New System.Windows.Forms.Label()
        Me.Label122 = New System.Windows.Forms.Label()
        Me.TextBox290 = New System.Windows.Forms.TextBox()
        Me.TextBox291 = New System.Windows.Forms.TextBox()
        Me.TextBox292 = New System.Windows.Forms.TextBox()
        Me.TextBox293 = New System.Windows.Forms.TextBox()
        Me.Label121 = New System.Windows.Forms.Label()
        Me.TextBox286 = New System.Windows.Forms.TextBox()
        Me.TextBox287 = New System.Windows.Forms.TextBox()
        Me.TextBox288 = New System.Windows.Forms.TextBox()
        Me.TextBox289 = New System.Windows.Forms.TextBox()
        Me.Label120 = New System.Windows.Forms.Label()
        Me.TextBox282 = New System.Windows.Forms.TextBox()
        Me.TextBox283 = New System.Windows.Forms.TextBox()
        Me.TextBox284 = New System.Windows.Forms.TextBox()
        Me.TextBox285 = New System.Windows.Forms.TextBox()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        CType(Me.DataGridView5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        CType(Me.DataGridView6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        Me.Panel7.SuspendLayout()
        CType(Me.DataGridView7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage8.SuspendLayout()
        CType(Me.DataGridView9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel8.SuspendLayout()
        Me.Panel9.SuspendLayout()
        CType(Me.DataGridView8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel10.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.Panel15.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.Panel12.SuspendLayout()
        CType(Me.DataGridView10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel16.SuspendLayout()
        Me.Panel14.SuspendLayout()
        Me.Panel18.SuspendLayout()
        Me.TabPage10.SuspendLayout()
        Me.Panel22.SuspendLayout()
        CType(Me.DataGridView11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel21.SuspendLayout()
        Me.Panel20.SuspendLayout()
        Me.Panel19.SuspendLayout()
        Me.Panel17.SuspendLayout()
        Me.Panel24.SuspendLayout()
        Me.Panel26.SuspendLayout()
        Me.TabPage11.SuspendLayout()
        Me.Panel28.SuspendLayout()
        CType(Me.DataGridView12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView13, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage12.SuspendLayout()
        Me.Panel25.SuspendLayout()
        Me.Panel27.SuspendLayout()
        CType(Me.DataGridView16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView14, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel29.SuspendLayout()
        Me.TabPage13.SuspendLayout()
        CType(Me.DataGridView17, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage14.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel36.SuspendLayout()
        CType(Me.DataGridView18, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel42.SuspendLayout()
        CType(Me.DataGridView19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView20, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage15.SuspendLayout()
        Me.Panel138.SuspendLayout()
        Me.Panel133.SuspendLayout()
        Me.Panel139.SuspendLayout()
        Me.Panel141.SuspendLayout()
        Me.Panel143.SuspendLayout()
        Me.Panel107.SuspendLayout()
        Me.Panel127.SuspendLayout()
        Me.Panel129.SuspendLayout()
        Me.Panel134.SuspendLayout()
        Me.Panel137.SuspendLayout()
        Me.Panel122.SuspendLayout()
        Me.Panel109.SuspendLayout()
        Me.Panel111.SuspendLayout()
        Me.Panel104.SuspendLayout()
        Me.Panel99.SuspendLayout()
        Me.Panel100.SuspendLayout()
        Me.Panel101.SuspendLayout()
        Me.Panel98.SuspendLayout()
        Me.Panel95.SuspendLayout()
        Me.Panel92.SuspendLayout()
        Me.Panel149.SuspendLayout()
        Me.Panel146.SuspendLayout()
        Me.Panel147.SuspendLayout()
        Me.Panel81.SuspendLayout()
        Me.Panel148.SuspendLayout()
        Me.Panel82.SuspendLayout()
        Me.Panel85.SuspendLayout()
        Me.Panel86.SuspendLayout()
        Me.Panel87.SuspendLayout()
        Me.Panel88.SuspendLayout()
        Me.Panel72.SuspendLayout()
        Me.Panel73.SuspendLayout()
        Me.Panel76.SuspendLayout()
        Me.Panel77.SuspendLayout()
        Me.Panel78.SuspendLayout()
        Me.Panel79.SuspendLayout()
        Me.Panel63.SuspendLayout()
        Me.Panel64.SuspendLayout()
        Me.Panel67.SuspendLayout()
        Me.Panel68.SuspendLayout()
        Me.Panel69.SuspendLayout()
        Me.Panel70.SuspendLayout()
        Me.Panel54.SuspendLayout()
        Me.Panel51.SuspendLayout()
        Me.Panel55.SuspendLayout()
        Me.Panel52.SuspendLayout()
        Me.Panel58.SuspendLayout()
        Me.Panel48.SuspendLayout()
        Me.Panel59.SuspendLayout()
        Me.Panel45.SuspendLayout()
        Me.Panel60.SuspendLayout()
        Me.Panel49.SuspendLayout()
        Me.Panel61.SuspendLayout()
        Me.Panel44.SuspendLayout()
        Me.Panel151.SuspendLayout()
        Me.Panel153.SuspendLayout()
        Me.Panel116.SuspendLayout()
        Me.Panel119.SuspendLayout()
        Me.Panel120.SuspendLayout()
        Me.Panel154.SuspendLayout()
        Me.Panel155.SuspendLayout()
        Me.Panel156.SuspendLayout()
        Me.Panel157.SuspendLayout()
        Me.Panel158.SuspendLayout()
        Me.Panel159.SuspendLayout()
        Me.Panel160.SuspendLayout()
        Me.Panel161.SuspendLayout()
        Me.Panel162.SuspendLayout()
        Me.Panel163.SuspendLayout()
        Me.Panel164.SuspendLayout()
        Me.Panel165.SuspendLayout()
        Me.Panel166.SuspendLayout()
        Me.Panel167.SuspendLayout()
        Me.Panel168.SuspendLayout()
        Me.Panel169.SuspendLayout()
        Me.Panel170.SuspendLayout()
        Me.Panel171.SuspendLayout()
        Me.Panel172.SuspendLayout()
        Me.Panel173.SuspendLayout()
        Me.Panel174.SuspendLayout()
        Me.Panel175.SuspendLayout()
        Me.Panel176.SuspendLayout()
        Me.Panel178.SuspendLayout()
        Me.Panel179.SuspendLayout()
        Me.Panel180.SuspendLayout()
        Me.Panel181.SuspendLayout()
        Me.Panel182.SuspendLayout()
        Me.Panel183.SuspendLayout()
        Me.Panel184.SuspendLayout()
        Me.Panel185.SuspendLayout()
        Me.Panel186.SuspendLayout()
        Me.Panel187.SuspendLayout()
        Me.Panel188.SuspendLayout()
        Me.Panel189.SuspendLayout()
        Me.Panel190.SuspendLayout()
        Me.Panel191.SuspendLayout()
        Me.Panel192.SuspendLayout()
        Me.Panel193.SuspendLayout()
        Me.Panel194.SuspendLayout()
        Me.Panel195.SuspendLayout()
        Me.Panel196.SuspendLayout()
        Me.TabPage16.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.Panel206.SuspendLayout()
        CType(Me.SplitContainer13, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer13.Panel1.SuspendLayout()
        Me.SplitContainer13.Panel2.SuspendLayout()
        Me.SplitContainer13.SuspendLayout()
        Me.Panel203.SuspendLayout()
        CType(Me.SplitContainer10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer10.Panel1.SuspendLayout()
        Me.SplitContainer10.Panel2.SuspendLayout()
        Me.SplitContainer10.SuspendLayout()
        Me.Panel207.SuspendLayout()
        CType(Me.SplitContainer14, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer14.Panel1.SuspendLayout()
        Me.SplitContainer14.Panel2.SuspendLayout()
        Me.SplitContainer14.SuspendLayout()
        Me.Panel204.SuspendLayout()
        CType(Me.SplitContainer11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer11.Panel1.SuspendLayout()
        Me.SplitContainer11.Panel2.SuspendLayout()
        Me.SplitContainer11.SuspendLayout()
        Me.Panel205.SuspendLayout()
        CType(Me.SplitContainer12, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer12.Panel1.SuspendLayout()
        Me.SplitContainer12.Panel2.SuspendLayout()
        Me.SplitContainer12.SuspendLayout()
        Me.Panel200.SuspendLayout()
        CType(Me.SplitContainer7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer7.Panel1.SuspendLayout()
        Me.SplitContainer7.Panel2.SuspendLayout()
        Me.SplitContainer7.SuspendLayout()
        Me.Panel199.SuspendLayout()
        CType(Me.SplitContainer6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer6.Panel1.SuspendLayout()
        Me.SplitContainer6.Panel2.SuspendLayout()
        Me.SplitContainer6.SuspendLayout()
        Me.Panel201.SuspendLayout()
        CType(Me.SplitContainer8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer8.Panel1.SuspendLayout()
        Me.SplitContainer8.Panel2.SuspendLayout()
        Me.SplitContainer8.SuspendLayout()
        Me.Panel198.SuspendLayout()
        CType(Me.SplitContainer5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer5.Panel1.SuspendLayout()
        Me.SplitContainer5.Panel2.SuspendLayout()
        Me.SplitContainer5.SuspendLayout()
        Me.Panel202.SuspendLayout()
        CType(Me.SplitContainer9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer9.Panel1.SuspendLayout()
        Me.SplitContainer9.Panel2.SuspendLayout()
        Me.SplitContainer9.SuspendLayout()
        Me.Panel197.SuspendLayout()
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        CType(Me.DataGridView21, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel208.SuspendLayout()
        CType(Me.SplitContainer15, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer15.Panel1.SuspendLayout()
        Me.SplitContainer15.Panel2.SuspendLayout()
        Me.SplitContainer15.SuspendLayout()
        CType(Me.SplitContainer16, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer16.Panel1.SuspendLayout()
        Me.SplitContainer16.Panel2.SuspendLayout()
        Me.SplitContainer16.SuspendLayout()
        Me.Panel209.SuspendLayout()
        CType(Me.SplitContainer17, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer17.Panel1.SuspendLayout()
        Me.SplitContainer17.Panel2.SuspendLayout()
        Me.SplitContainer17.SuspendLayout()
        CType(Me.SplitContainer18, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer18.Panel1.SuspendLayout()
        Me.SplitContainer18.Panel2.SuspendLayout()
        Me.SplitContainer18.SuspendLayout()
        Me.Panel210.SuspendLayout()
        Me.Panel211.SuspendLayout()
        Me.Panel212.SuspendLayout()
        Me.Panel213.SuspendLayout()
        Me.Panel214.SuspendLayout()
        Me.Panel215.SuspendLayout()
        Me.Panel216.SuspendLayout()
        Me.Panel217.SuspendLayout()
        Me.Panel218.SuspendLayout()
        Me.Panel219.SuspendLayout()
        Me.TabPage17.SuspendLayout()
        CType(Me.SplitContainer19, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer19.Panel1.SuspendLayout()
        Me.SplitContainer19.Panel2.SuspendLayout()
        Me.SplitContainer19.SuspendLayout()
        CType(Me.SplitContainer20, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer20.Panel1.SuspendLayout()
        Me.SplitContainer20.Panel2.SuspendLayout()
        Me.SplitContainer20.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.DataGridView22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer21, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer21.Panel1.SuspendLayout()
        Me.SplitContainer21.Panel2.SuspendLayout()
        Me.SplitContainer21.SuspendLayout()
        CType(Me.SplitContainer23, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer23.Panel1.SuspendLayout()
        Me.SplitContainer23.Panel2.SuspendLayout()
        Me.SplitContainer23.SuspendLayout()
        CType(Me.DataGridView24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer22, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer22.Panel1.SuspendLayout()
        Me.SplitContainer22.Panel2.SuspendLayout()
        Me.SplitContainer22.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.DataGridView23, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.Panel220.SuspendLayout()
        Me.Panel221.SuspendLayout()
        Me.TabPage18.SuspendLayout()
        CType(Me.dtg_lineas_modificar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(300, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Asunto"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(320, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(200, 17)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = ""
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(1094, 30)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(142, 17)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Dias sin actividad"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(532, 30)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(86, 17)
        Me.Label34.TabIndex = 8
        Me.Label34.Text = "En Prepar."
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(628, 30)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(79, 17)
        Me.Label35.TabIndex = 9
        Me.Label35.Text = "Rechazado"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(717, 30)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(93, 17)
        Me.Label46.TabIndex = 10
        Me.Label46.Text = "Pte. Acept."
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(820, 30)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(72, 17)
        Me.Label47.TabIndex = 11
        Me.Label47.Text = "Aceptado"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(902, 30)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(79, 17)
        Me.Label48.TabIndex = 12
        Me.Label48.Text = "Terminado"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(991, 30)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(93, 17)
        Me.Label49.TabIndex = 13
        Me.Label49.Text = "Ter. S/Acta"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(368, 30)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(65, 17)
        Me.Label28.TabIndex = 6
        Me.Label28.Text = "En Acta"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(443, 30)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(79, 17)
        Me.Label29.TabIndex = 7
        Me.Label29.Text = "Pte. Acta"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(148, 30)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(100, 17)
        Me.Label24.TabIndex = 4
        Me.Label24.Text = "No Certific."
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(258, 30)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(100, 17)
        Me.Label25.TabIndex = 5
        Me.Label25.Text = "Certificadas"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(78, 30)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(60, 17)
        Me.Label22.TabIndex = 3
        Me.Label22.Text = "TT"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(8, 30)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(60, 17)
        Me.Label21.TabIndex = 2
        Me.Label21.Text = "TC"
        '
        'DataGridView1
        '
        Me.DataGridView1.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(8, 42)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(1330, 684)
        Me.DataGridView1.TabIndex = 8
        '
        'BindingSource1
        '
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(466, 8)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(100, 20)
        Me.TextBox1.TabIndex = 2
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Controls.Add(Me.TabPage8)
        Me.TabControl1.Controls.Add(Me.TabPage9)
        Me.TabControl1.Controls.Add(Me.TabPage10)
        Me.TabControl1.Controls.Add(Me.TabPage11)
        Me.TabControl1.Controls.Add(Me.TabPage12)
        Me.TabControl1.Controls.Add(Me.TabPage13)
        Me.TabControl1.Controls.Add(Me.TabPage14)
        Me.TabControl1.Controls.Add(Me.TabPage15)
        Me.TabControl1.Controls.Add(Me.TabPage16)
        Me.TabControl1.Controls.Add(Me.TabPage17)
        Me.TabControl1.Controls.Add(Me.TabPage18)
        Me.TabControl1.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Location = New System.Drawing.Point(3, 56)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Size = New System.Drawing.Size(1354, 760)
        Me.TabControl1.TabIndex = 16
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Panel24)
        Me.TabPage1.Controls.Add(Me.Button55)
        Me.TabPage1.Controls.Add(Me.TextBox1)
        Me.TabPage1.Controls.Add(Me.TextBox93)
        Me.TabPage1.Controls.Add(Me.TextBox97)
        Me.TabPage1.Controls.Add(Me.TextBox2)
        Me.TabPage1.Controls.Add(Me.TextBox3)
        Me.TabPage1.Controls.Add(Me.TextBox4)
        Me.TabPage1.Controls.Add(Me.DataGridView1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1346, 734)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Estado OT"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.DateTimePicker1)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.DateTimePicker2)
        Me.TabPage2.Controls.Add(Me.RadioButton1)
        Me.TabPage2.Controls.Add(Me.RadioButton2)
        Me.TabPage2.Controls.Add(Me.Panel26)
        Me.TabPage2.Controls.Add(Me.Panel210)
        Me.TabPage2.Controls.Add(Me.CheckBox2)
        Me.TabPage2.Controls.Add(Me.CheckBox4)
        Me.TabPage2.Controls.Add(Me.CheckBox5)
        Me.TabPage2.Controls.Add(Me.Button1)
        Me.TabPage2.Controls.Add(Me.Button52)
        Me.TabPage2.Controls.Add(Me.Button53)
        Me.TabPage2.Controls.Add(Me.Button11)
        Me.TabPage2.Controls.Add(Me.Panel29)
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Controls.Add(Me.TextBox5)
        Me.TabPage2.Controls.Add(Me.TextBox6)
        Me.TabPage2.Controls.Add(Me.TextBox7)
        Me.TabPage2.Controls.Add(Me.TextBox105)
        Me.TabPage2.Controls.Add(Me.TextBox92)
        Me.TabPage2.Controls.Add(Me.TextBox8)
        Me.TabPage2.Controls.Add(Me.TextBox9)
        Me.TabPage2.Controls.Add(Me.TextBox10)
        Me.TabPage2.Controls.Add(Me.TextBox17)
        Me.TabPage2.Controls.Add(Me.TextBox18)
        Me.TabPage2.Controls.Add(Me.TextBox19)
        Me.TabPage2.Controls.Add(Me.TextBox77)
        Me.TabPage2.Controls.Add(Me.TextBox280)
        Me.TabPage2.Controls.Add(Me.TextBox281)
        Me.TabPage2.Controls.Add(Me.DataGridView2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(1346, 734)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Informe producción"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker1.Location = New System.Drawing.Point(59, 8)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker1.TabIndex = 1
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(996, 8)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(100, 20)
        Me.TextBox4.TabIndex = 7
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(890, 8)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(100, 20)
        Me.TextBox3.TabIndex = 6
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(784, 8)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(100, 20)
        Me.TextBox2.TabIndex = 5
        '
        'DataGridView2
        '
        Me.DataGridView2.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Location = New System.Drawing.Point(8, 157)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.Size = New System.Drawing.Size(1330, 569)
        Me.DataGridView2.TabIndex = 31
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(452, 40)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(83, 25)
        Me.Button1.TabIndex = 11
        Me.Button1.Text = "Consultar"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TextBox10
        '
        Me.TextBox10.Location = New System.Drawing.Point(538, 129)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(100, 20)
        Me.TextBox10.TabIndex = 24
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(432, 129)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(100, 20)
        Me.TextBox9.TabIndex = 23
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(326, 129)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(100, 20)
        Me.TextBox8.TabIndex = 22
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(8, 129)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(100, 20)
        Me.TextBox7.TabIndex = 19
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(1166, 103)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(100, 20)
        Me.TextBox6.TabIndex = 18
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(1060, 103)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(100, 20)
        Me.TextBox5.TabIndex = 17
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Button2)
        Me.TabPage3.Controls.Add(Me.Button3)
        Me.TabPage3.Controls.Add(Me.Button4)
        Me.TabPage3.Controls.Add(Me.Label4)
        Me.TabPage3.Controls.Add(Me.TextBox11)
        Me.TabPage3.Controls.Add(Me.Button5)
        Me.TabPage3.Controls.Add(Me.Panel2)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(1346, 734)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Resumen periodo"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(118, 8)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(195, 25)
        Me.Button3.TabIndex = 1
        Me.Button3.Text = "Terminadas sin certificar"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(8, 8)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(104, 25)
        Me.Button2.TabIndex = 0
        Me.Button2.Text = "Certificadas"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(319, 8)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(104, 25)
        Me.Button4.TabIndex = 2
        Me.Button4.Text = "Sin terminar"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(429, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 17)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Precio hcl"
        '
        'TextBox11
        '
        Me.TextBox11.Location = New System.Drawing.Point(515, 8)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(100, 20)
        Me.TextBox11.TabIndex = 4
        Me.TextBox11.Text = "30"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Label50)
        Me.TabPage4.Controls.Add(Me.DateTimePicker9)
        Me.TabPage4.Controls.Add(Me.Label51)
        Me.TabPage4.Controls.Add(Me.DateTimePicker10)
        Me.TabPage4.Controls.Add(Me.Panel14)
        Me.TabPage4.Controls.Add(Me.Panel18)
        Me.TabPage4.Controls.Add(Me.Panel215)
        Me.TabPage4.Controls.Add(Me.Panel16)
        Me.TabPage4.Controls.Add(Me.Panel219)
        Me.TabPage4.Controls.Add(Me.RadioButton3)
        Me.TabPage4.Controls.Add(Me.RadioButton4)
        Me.TabPage4.Controls.Add(Me.RadioButton5)
        Me.TabPage4.Controls.Add(Me.RadioButton6)
        Me.TabPage4.Controls.Add(Me.RadioButton7)
        Me.TabPage4.Controls.Add(Me.RadioButton8)
        Me.TabPage4.Controls.Add(Me.CheckBox1)
        Me.TabPage4.Controls.Add(Me.Label17)
        Me.TabPage4.Controls.Add(Me.ComboBox1)
        Me.TabPage4.Controls.Add(Me.Button9)
        Me.TabPage4.Controls.Add(Me.Button7)
        Me.TabPage4.Controls.Add(Me.Label52)
        Me.TabPage4.Controls.Add(Me.TextBox51)
        Me.TabPage4.Controls.Add(Me.TextBox52)
        Me.TabPage4.Controls.Add(Me.TextBox56)
        Me.TabPage4.Controls.Add(Me.Panel3)
        Me.TabPage4.Controls.Add(Me.DataGridView4)
        Me.TabPage4.Controls.Add(Me.Panel4)
        Me.TabPage4.Controls.Add(Me.Chart1)
        Me.TabPage4.Controls.Add(Me.Chart2)
        Me.TabPage4.Controls.Add(Me.Chart3)
        Me.TabPage4.Controls.Add(Me.Chart4)
        Me.TabPage4.Controls.Add(Me.Chart5)
        Me.TabPage4.Controls.Add(Me.Chart6)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(1346, 734)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Consulta general"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(621, 8)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(76, 25)
        Me.Button5.TabIndex = 5
        Me.Button5.Text = "Exportar"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(463, 8)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(254, 17)
        Me.RadioButton2.TabIndex = 5
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "Valores del periodo seleccionado"
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(322, 8)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(135, 17)
        Me.RadioButton1.TabIndex = 4
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Valores totales"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(45, 17)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Desde"
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker2.Location = New System.Drawing.Point(216, 8)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker2.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 103)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(1046, 17)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "Totales: Nº OT / Hr / Hcl / Hr improd. / H. previstas / Ejecutado / €/hr / €/hcl / Certificado / €/hr / €/hcl / €/h prev. / Ejec. M.O. / Ejec. subc."
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(165, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(45, 17)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Hasta"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.Label8)
        Me.TabPage5.Controls.Add(Me.DateTimePicker3)
        Me.TabPage5.Controls.Add(Me.Label9)
        Me.TabPage5.Controls.Add(Me.DateTimePicker4)
        Me.TabPage5.Controls.Add(Me.Label10)
        Me.TabPage5.Controls.Add(Me.TextBox12)
        Me.TabPage5.Controls.Add(Me.Panel5)
        Me.TabPage5.Controls.Add(Me.Panel6)
        Me.TabPage5.Controls.Add(Me.Button6)
        Me.TabPage5.Controls.Add(Me.TextBox20)
        Me.TabPage5.Controls.Add(Me.TextBox21)
        Me.TabPage5.Controls.Add(Me.TextBox22)
        Me.TabPage5.Controls.Add(Me.TextBox29)
        Me.TabPage5.Controls.Add(Me.TextBox30)
        Me.TabPage5.Controls.Add(Me.TextBox31)
        Me.TabPage5.Controls.Add(Me.TextBox32)
        Me.TabPage5.Controls.Add(Me.TextBox33)
        Me.TabPage5.Controls.Add(Me.DataGridView3)
        Me.TabPage5.Controls.Add(Me.DataGridView7)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(1346, 734)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "MOD / MOI"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(811, 8)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(83, 25)
        Me.Button6.TabIndex = 8
        Me.Button6.Text = "Consultar"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(45, 17)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Desde"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(165, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(45, 17)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "Hasta"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(322, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(87, 17)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "Precio hora"
        '
        'DateTimePicker3
        '
        Me.DateTimePicker3.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker3.Location = New System.Drawing.Point(59, 8)
        Me.DateTimePicker3.Name = "DateTimePicker3"
        Me.DateTimePicker3.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker3.TabIndex = 1
        '
        'TextBox12
        '
        Me.TextBox12.Location = New System.Drawing.Point(415, 8)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(100, 20)
        Me.TextBox12.TabIndex = 5
        '
        'DateTimePicker4
        '
        Me.DateTimePicker4.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker4.Location = New System.Drawing.Point(216, 8)
        Me.DateTimePicker4.Name = "DateTimePicker4"
        Me.DateTimePicker4.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker4.TabIndex = 3
        '
        'DataGridView3
        '
        Me.DataGridView3.AllowUserToAddRows = False
        Me.DataGridView3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView3.Location = New System.Drawing.Point(8, 68)
        Me.DataGridView3.Name = "DataGridView3"
        Me.DataGridView3.Size = New System.Drawing.Size(662, 658)
        Me.DataGridView3.TabIndex = 17
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(555, 40)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(79, 17)
        Me.RadioButton3.TabIndex = 9
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "General"
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Location = New System.Drawing.Point(640, 40)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(100, 17)
        Me.RadioButton4.TabIndex = 10
        Me.RadioButton4.TabStop = True
        Me.RadioButton4.Text = "Subasuntos"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(8, 72)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(114, 17)
        Me.CheckBox1.TabIndex = 15
        Me.CheckBox1.Text = "Por empleado"
        '
        'Panel3
        '
        Me.Panel3.AutoScroll = True
        Me.Panel3.Location = New System.Drawing.Point(8, 135)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1330, 170)
        Me.Panel3.TabIndex = 24
        '
        'DataGridView4
        '
        Me.DataGridView4.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.DataGridView4.AllowUserToAddRows = False
        Me.DataGridView4.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView4.Location = New System.Drawing.Point(8, 313)
        Me.DataGridView4.Name = "DataGridView4"
        Me.DataGridView4.Size = New System.Drawing.Size(662, 413)
        Me.DataGridView4.TabIndex = 25
        '
        'ComboBox1
        '
        Me.ComboBox1.Location = New System.Drawing.Point(200, 72)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(180, 21)
        Me.ComboBox1.TabIndex = 17
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(386, 72)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(83, 25)
        Me.Button9.TabIndex = 18
        Me.Button9.Text = "Consultar"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'RadioButton10
        '
        Me.RadioButton10.AutoSize = True
        Me.RadioButton10.Location = New System.Drawing.Point(724, 5)
        Me.RadioButton10.Name = "RadioButton10"
        Me.RadioButton10.Size = New System.Drawing.Size(51, 17)
        Me.RadioButton10.TabIndex = 7
        Me.RadioButton10.TabStop = True
        Me.RadioButton10.Text = "Hcl"
        '
        'RadioButton9
        '
        Me.RadioButton9.AutoSize = True
        Me.RadioButton9.Location = New System.Drawing.Point(674, 5)
        Me.RadioButton9.Name = "RadioButton9"
        Me.RadioButton9.Size = New System.Drawing.Size(44, 17)
        Me.RadioButton9.TabIndex = 6
        Me.RadioButton9.TabStop = True
        Me.RadioButton9.Text = "Hr"
        '
        'RadioButton8
        '
        Me.RadioButton8.AutoSize = True
        Me.RadioButton8.Location = New System.Drawing.Point(1113, 40)
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton8.Size = New System.Drawing.Size(121, 17)
        Me.RadioButton8.TabIndex = 14
        Me.RadioButton8.TabStop = True
        Me.RadioButton8.Text = "Carga Trabajo"
        '
        'RadioButton7
        '
        Me.RadioButton7.AutoSize = True
        Me.RadioButton7.Location = New System.Drawing.Point(986, 40)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Size = New System.Drawing.Size(121, 17)
        Me.RadioButton7.TabIndex = 13
        Me.RadioButton7.TabStop = True
        Me.RadioButton7.Text = "Improductivos"
        '
        'RadioButton6
        '
        Me.RadioButton6.AutoSize = True
        Me.RadioButton6.Location = New System.Drawing.Point(866, 40)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(114, 17)
        Me.RadioButton6.TabIndex = 12
        Me.RadioButton6.TabStop = True
        Me.RadioButton6.Text = "Jefes Equipo"
        '
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.Location = New System.Drawing.Point(746, 40)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(114, 17)
        Me.RadioButton5.TabIndex = 11
        Me.RadioButton5.TabStop = True
        Me.RadioButton5.Text = "Supervisores"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(204, 5)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(80, 17)
        Me.Label13.TabIndex = 2
        Me.Label13.Text = "Producción"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(290, 5)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(94, 17)
        Me.Label14.TabIndex = 3
        Me.Label14.Text = "Hcl empleado"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(390, 5)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(157, 17)
        Me.Label15.TabIndex = 4
        Me.Label15.Text = "Precio medio empleado"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(553, 5)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(115, 17)
        Me.Label16.TabIndex = 5
        Me.Label16.Text = "M.O.D. empleado"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(104, 5)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(94, 17)
        Me.Label12.TabIndex = 1
        Me.Label12.Text = "Precio medio"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(4, 5)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(94, 17)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Hcl contrato"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Label11)
        Me.Panel4.Controls.Add(Me.Label12)
        Me.Panel4.Controls.Add(Me.Label13)
        Me.Panel4.Controls.Add(Me.Label14)
        Me.Panel4.Controls.Add(Me.Label15)
        Me.Panel4.Controls.Add(Me.Label16)
        Me.Panel4.Controls.Add(Me.RadioButton9)
        Me.Panel4.Controls.Add(Me.RadioButton10)
        Me.Panel4.AutoScroll = True
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Location = New System.Drawing.Point(8, 103)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(781, 26)
        Me.Panel4.TabIndex = 26
        '
        'Chart5
        '
        Me.Chart5.Location = New System.Drawing.Point(676, 591)
        Me.Chart5.Name = "Chart5"
        Me.Chart5.Size = New System.Drawing.Size(328, 133)
        Me.Chart5.TabIndex = 31
        '
        'Chart6
        '
        Me.Chart6.Location = New System.Drawing.Point(1010, 591)
        Me.Chart6.Name = "Chart6"
        Me.Chart6.Size = New System.Drawing.Size(328, 133)
        Me.Chart6.TabIndex = 32
        '
        'Chart3
        '
        Me.Chart3.Location = New System.Drawing.Point(676, 452)
        Me.Chart3.Name = "Chart3"
        Me.Chart3.Size = New System.Drawing.Size(328, 133)
        Me.Chart3.TabIndex = 29
        '
        'Chart4
        '
        Me.Chart4.Location = New System.Drawing.Point(1010, 452)
        Me.Chart4.Name = "Chart4"
        Me.Chart4.Size = New System.Drawing.Size(328, 133)
        Me.Chart4.TabIndex = 30
        '
        'Chart2
        '
        Me.Chart2.Location = New System.Drawing.Point(1010, 313)
        Me.Chart2.Name = "Chart2"
        Me.Chart2.Size = New System.Drawing.Size(328, 133)
        Me.Chart2.TabIndex = 28
        '
        'Chart1
        '
        Me.Chart1.Location = New System.Drawing.Point(676, 313)
        Me.Chart1.Name = "Chart1"
        Me.Chart1.Size = New System.Drawing.Size(328, 133)
        Me.Chart1.TabIndex = 27
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(128, 72)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(66, 17)
        Me.Label17.TabIndex = 16
        Me.Label17.Text = "Empleado"
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(475, 72)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(76, 25)
        Me.Button7.TabIndex = 19
        Me.Button7.Text = "Exportar"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.Label19)
        Me.TabPage6.Controls.Add(Me.DateTimePicker5)
        Me.TabPage6.Controls.Add(Me.Label27)
        Me.TabPage6.Controls.Add(Me.DateTimePicker6)
        Me.TabPage6.Controls.Add(Me.Label18)
        Me.TabPage6.Controls.Add(Me.TextBox13)
        Me.TabPage6.Controls.Add(Me.Label20)
        Me.TabPage6.Controls.Add(Me.TextBox14)
        Me.TabPage6.Controls.Add(Me.Label23)
        Me.TabPage6.Controls.Add(Me.TextBox15)
        Me.TabPage6.Controls.Add(Me.Label26)
        Me.TabPage6.Controls.Add(Me.TextBox16)
        Me.TabPage6.Controls.Add(Me.Button8)
        Me.TabPage6.Controls.Add(Me.DataGridView5)
        Me.TabPage6.Controls.Add(Me.Chart7)
        Me.TabPage6.Controls.Add(Me.Chart8)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(1346, 734)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Evolución mensual"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'Chart8
        '
        Me.Chart8.Location = New System.Drawing.Point(8, 386)
        Me.Chart8.Name = "Chart8"
        Me.Chart8.Size = New System.Drawing.Size(662, 339)
        Me.Chart8.TabIndex = 15
        '
        'Chart7
        '
        Me.Chart7.Location = New System.Drawing.Point(676, 41)
        Me.Chart7.Name = "Chart7"
        Me.Chart7.Size = New System.Drawing.Size(662, 339)
        Me.Chart7.TabIndex = 14
        '
        'DataGridView5
        '
        Me.DataGridView5.AllowUserToAddRows = False
        Me.DataGridView5.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView5.Location = New System.Drawing.Point(8, 41)
        Me.DataGridView5.Name = "DataGridView5"
        Me.DataGridView5.Size = New System.Drawing.Size(662, 339)
        Me.DataGridView5.TabIndex = 13
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(1111, 8)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(83, 25)
        Me.Button8.TabIndex = 12
        Me.Button8.Text = "Consultar"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(441, 8)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(45, 17)
        Me.Label18.TabIndex = 4
        Me.Label18.Text = "Meses"
        '
        'TextBox13
        '
        Me.TextBox13.Location = New System.Drawing.Point(492, 8)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(100, 20)
        Me.TextBox13.TabIndex = 5
        Me.TextBox13.Text = "12"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(8, 8)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(115, 17)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "Inicio contrato"
        '
        'DateTimePicker5
        '
        Me.DateTimePicker5.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker5.Location = New System.Drawing.Point(129, 8)
        Me.DateTimePicker5.Name = "DateTimePicker5"
        Me.DateTimePicker5.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker5.TabIndex = 1
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(598, 8)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(87, 17)
        Me.Label20.TabIndex = 6
        Me.Label20.Text = "Precio hora"
        '
        'TextBox14
        '
        Me.TextBox14.Location = New System.Drawing.Point(691, 8)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(100, 20)
        Me.TextBox14.TabIndex = 7
        Me.TextBox14.Text = "30"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(797, 8)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(59, 17)
        Me.Label23.TabIndex = 8
        Me.Label23.Text = "Importe"
        '
        'TextBox15
        '
        Me.TextBox15.Location = New System.Drawing.Point(862, 8)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Size = New System.Drawing.Size(100, 20)
        Me.TextBox15.TabIndex = 9
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(968, 8)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(31, 17)
        Me.Label26.TabIndex = 10
        Me.Label26.Text = "Hcl"
        '
        'TextBox16
        '
        Me.TextBox16.Location = New System.Drawing.Point(1005, 8)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Size = New System.Drawing.Size(100, 20)
        Me.TextBox16.TabIndex = 11
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(235, 8)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(94, 17)
        Me.Label27.TabIndex = 2
        Me.Label27.Text = "Fin contrato"
        '
        'DateTimePicker6
        '
        Me.DateTimePicker6.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker6.Location = New System.Drawing.Point(335, 8)
        Me.DateTimePicker6.Name = "DateTimePicker6"
        Me.DateTimePicker6.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker6.TabIndex = 3
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.RadioButton11)
        Me.Panel5.Controls.Add(Me.RadioButton12)
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Location = New System.Drawing.Point(521, 8)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(111, 26)
        Me.Panel5.TabIndex = 6
        '
        'RadioButton11
        '
        Me.RadioButton11.AutoSize = True
        Me.RadioButton11.Location = New System.Drawing.Point(4, 5)
        Me.RadioButton11.Name = "RadioButton11"
        Me.RadioButton11.Size = New System.Drawing.Size(44, 17)
        Me.RadioButton11.TabIndex = 0
        Me.RadioButton11.TabStop = True
        Me.RadioButton11.Text = "Hr"
        Me.RadioButton11.Checked = True
        '
        'RadioButton12
        '
        Me.RadioButton12.AutoSize = True
        Me.RadioButton12.Location = New System.Drawing.Point(54, 5)
        Me.RadioButton12.Name = "RadioButton12"
        Me.RadioButton12.Size = New System.Drawing.Size(51, 17)
        Me.RadioButton12.TabIndex = 1
        Me.RadioButton12.TabStop = True
        Me.RadioButton12.Text = "Hcl"
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.Button10)
        Me.TabPage7.Controls.Add(Me.Panel7)
        Me.TabPage7.Controls.Add(Me.Button12)
        Me.TabPage7.Controls.Add(Me.TextBox23)
        Me.TabPage7.Controls.Add(Me.TextBox24)
        Me.TabPage7.Controls.Add(Me.TextBox25)
        Me.TabPage7.Controls.Add(Me.TextBox26)
        Me.TabPage7.Controls.Add(Me.TextBox27)
        Me.TabPage7.Controls.Add(Me.TextBox28)
        Me.TabPage7.Controls.Add(Me.DataGridView6)
        Me.TabPage7.Controls.Add(Me.Chart9)
        Me.TabPage7.Controls.Add(Me.Chart10)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(1346, 734)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Text = "Previsto fin contrato"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'DataGridView6
        '
        Me.DataGridView6.AllowUserToAddRows = False
        Me.DataGridView6.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView6.Location = New System.Drawing.Point(8, 42)
        Me.DataGridView6.Name = "DataGridView6"
        Me.DataGridView6.Size = New System.Drawing.Size(662, 339)
        Me.DataGridView6.TabIndex = 9
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(8, 8)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(83, 25)
        Me.Button10.TabIndex = 0
        Me.Button10.Text = "Consultar"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'TextBox27
        '
        Me.TextBox27.Location = New System.Drawing.Point(734, 8)
        Me.TextBox27.Name = "TextBox27"
        Me.TextBox27.Size = New System.Drawing.Size(100, 20)
        Me.TextBox27.TabIndex = 7
        '
        'TextBox28
        '
        Me.TextBox28.Location = New System.Drawing.Point(840, 8)
        Me.TextBox28.Name = "TextBox28"
        Me.TextBox28.Size = New System.Drawing.Size(100, 20)
        Me.TextBox28.TabIndex = 8
        '
        'TextBox25
        '
        Me.TextBox25.Location = New System.Drawing.Point(522, 8)
        Me.TextBox25.Name = "TextBox25"
        Me.TextBox25.Size = New System.Drawing.Size(100, 20)
        Me.TextBox25.TabIndex = 5
        '
        'TextBox26
        '
        Me.TextBox26.Location = New System.Drawing.Point(628, 8)
        Me.TextBox26.Name = "TextBox26"
        Me.TextBox26.Size = New System.Drawing.Size(100, 20)
        Me.TextBox26.TabIndex = 6
        '
        'TextBox24
        '
        Me.TextBox24.Location = New System.Drawing.Point(416, 8)
        Me.TextBox24.Name = "TextBox24"
        Me.TextBox24.Size = New System.Drawing.Size(100, 20)
        Me.TextBox24.TabIndex = 4
        '
        'TextBox23
        '
        Me.TextBox23.Location = New System.Drawing.Point(310, 8)
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.Size = New System.Drawing.Size(100, 20)
        Me.TextBox23.TabIndex = 3
        '
        'Chart9
        '
        Me.Chart9.Location = New System.Drawing.Point(676, 42)
        Me.Chart9.Name = "Chart9"
        Me.Chart9.Size = New System.Drawing.Size(662, 339)
        Me.Chart9.TabIndex = 10
        '
        'TextBox17
        '
        Me.TextBox17.Location = New System.Drawing.Point(644, 129)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Size = New System.Drawing.Size(100, 20)
        Me.TextBox17.TabIndex = 25
        '
        'TextBox18
        '
        Me.TextBox18.Location = New System.Drawing.Point(750, 129)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Size = New System.Drawing.Size(100, 20)
        Me.TextBox18.TabIndex = 26
        '
        'TextBox19
        '
        Me.TextBox19.Location = New System.Drawing.Point(856, 129)
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Size = New System.Drawing.Size(100, 20)
        Me.TextBox19.TabIndex = 27
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(922, 40)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(132, 25)
        Me.Button11.TabIndex = 14
        Me.Button11.Text = "Exportar informe"
        Me.Button11.Enabled = False
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.RadioButton13)
        Me.Panel6.Controls.Add(Me.RadioButton14)
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Location = New System.Drawing.Point(638, 8)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(167, 26)
        Me.Panel6.TabIndex = 7
        '
        'RadioButton13
        '
        Me.RadioButton13.AutoSize = True
        Me.RadioButton13.Location = New System.Drawing.Point(4, 5)
        Me.RadioButton13.Name = "RadioButton13"
        Me.RadioButton13.Size = New System.Drawing.Size(79, 17)
        Me.RadioButton13.TabIndex = 0
        Me.RadioButton13.TabStop = True
        Me.RadioButton13.Text = "Mensual"
        Me.RadioButton13.Checked = True
        '
        'RadioButton14
        '
        Me.RadioButton14.AutoSize = True
        Me.RadioButton14.Location = New System.Drawing.Point(89, 5)
        Me.RadioButton14.Name = "RadioButton14"
        Me.RadioButton14.Size = New System.Drawing.Size(72, 17)
        Me.RadioButton14.TabIndex = 1
        Me.RadioButton14.TabStop = True
        Me.RadioButton14.Text = "Diario"
        '
        'TextBox20
        '
        Me.TextBox20.Location = New System.Drawing.Point(900, 8)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Size = New System.Drawing.Size(100, 20)
        Me.TextBox20.TabIndex = 9
        '
        'TextBox21
        '
        Me.TextBox21.Location = New System.Drawing.Point(1006, 8)
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Size = New System.Drawing.Size(100, 20)
        Me.TextBox21.TabIndex = 10
        '
        'TextBox22
        '
        Me.TextBox22.Location = New System.Drawing.Point(1112, 8)
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.Size = New System.Drawing.Size(100, 20)
        Me.TextBox22.TabIndex = 11
        '
        'TextBox29
        '
        Me.TextBox29.Location = New System.Drawing.Point(1218, 8)
        Me.TextBox29.Name = "TextBox29"
        Me.TextBox29.Size = New System.Drawing.Size(100, 20)
        Me.TextBox29.TabIndex = 12
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(214, 8)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(90, 25)
        Me.Button12.TabIndex = 2
        Me.Button12.Text = "Actualizar"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Chart10
        '
        Me.Chart10.Location = New System.Drawing.Point(8, 387)
        Me.Chart10.Name = "Chart10"
        Me.Chart10.Size = New System.Drawing.Size(662, 339)
        Me.Chart10.TabIndex = 11
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.RadioButton15)
        Me.Panel7.Controls.Add(Me.RadioButton16)
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel7.Location = New System.Drawing.Point(97, 8)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(111, 26)
        Me.Panel7.TabIndex = 1
        '
        'RadioButton15
        '
        Me.RadioButton15.AutoSize = True
        Me.RadioButton15.Location = New System.Drawing.Point(4, 5)
        Me.RadioButton15.Name = "RadioButton15"
        Me.RadioButton15.Size = New System.Drawing.Size(44, 17)
        Me.RadioButton15.TabIndex = 0
        Me.RadioButton15.TabStop = True
        Me.RadioButton15.Text = "Hr"
        Me.RadioButton15.Checked = True
        '
        'RadioButton16
        '
        Me.RadioButton16.AutoSize = True
        Me.RadioButton16.Location = New System.Drawing.Point(54, 5)
        Me.RadioButton16.Name = "RadioButton16"
        Me.RadioButton16.Size = New System.Drawing.Size(51, 17)
        Me.RadioButton16.TabIndex = 1
        Me.RadioButton16.TabStop = True
        Me.RadioButton16.Text = "Hcl"
        '
        'DataGridView7
        '
        Me.DataGridView7.AllowUserToAddRows = False
        Me.DataGridView7.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView7.Location = New System.Drawing.Point(676, 68)
        Me.DataGridView7.Name = "DataGridView7"
        Me.DataGridView7.Size = New System.Drawing.Size(662, 658)
        Me.DataGridView7.TabIndex = 18
        '
        'TextBox30
        '
        Me.TextBox30.Location = New System.Drawing.Point(8, 40)
        Me.TextBox30.Name = "TextBox30"
        Me.TextBox30.Size = New System.Drawing.Size(100, 20)
        Me.TextBox30.TabIndex = 13
        '
        'TextBox31
        '
        Me.TextBox31.Location = New System.Drawing.Point(114, 40)
        Me.TextBox31.Name = "TextBox31"
        Me.TextBox31.Size = New System.Drawing.Size(100, 20)
        Me.TextBox31.TabIndex = 14
        '
        'TextBox32
        '
        Me.TextBox32.Location = New System.Drawing.Point(220, 40)
        Me.TextBox32.Name = "TextBox32"
        Me.TextBox32.Size = New System.Drawing.Size(100, 20)
        Me.TextBox32.TabIndex = 15
        '
        'TextBox33
        '
        Me.TextBox33.Location = New System.Drawing.Point(326, 40)
        Me.TextBox33.Name = "TextBox33"
        Me.TextBox33.Size = New System.Drawing.Size(100, 20)
        Me.TextBox33.TabIndex = 16
        '
        'BackgroundWorker_cargarDatos
        '
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.Label31)
        Me.TabPage8.Controls.Add(Me.ComboBox2)
        Me.TabPage8.Controls.Add(Me.Panel8)
        Me.TabPage8.Controls.Add(Me.Label32)
        Me.TabPage8.Controls.Add(Me.TextBox39)
        Me.TabPage8.Controls.Add(Me.Label33)
        Me.TabPage8.Controls.Add(Me.TextBox44)
        Me.TabPage8.Controls.Add(Me.Panel9)
        Me.TabPage8.Controls.Add(Me.Panel10)
        Me.TabPage8.Controls.Add(Me.Panel11)
        Me.TabPage8.Controls.Add(Me.Button13)
        Me.TabPage8.Controls.Add(Me.Button14)
        Me.TabPage8.Controls.Add(Me.Label30)
        Me.TabPage8.Controls.Add(Me.TextBox38)
        Me.TabPage8.Controls.Add(Me.Label36)
        Me.TabPage8.Controls.Add(Me.TextBox40)
        Me.TabPage8.Controls.Add(Me.TextBox41)
        Me.TabPage8.Controls.Add(Me.TextBox42)
        Me.TabPage8.Controls.Add(Me.TextBox43)
        Me.TabPage8.Controls.Add(Me.Label37)
        Me.TabPage8.Controls.Add(Me.TextBox34)
        Me.TabPage8.Controls.Add(Me.TextBox35)
        Me.TabPage8.Controls.Add(Me.TextBox36)
        Me.TabPage8.Controls.Add(Me.TextBox37)
        Me.TabPage8.Controls.Add(Me.Label38)
        Me.TabPage8.Controls.Add(Me.Label39)
        Me.TabPage8.Controls.Add(Me.TextBox45)
        Me.TabPage8.Controls.Add(Me.DataGridView9)
        Me.TabPage8.Controls.Add(Me.DataGridView8)
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage8.Size = New System.Drawing.Size(1346, 734)
        Me.TabPage8.TabIndex = 7
        Me.TabPage8.Text = "Horas extra"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(97, 40)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(76, 25)
        Me.Button14.TabIndex = 11
        Me.Button14.Text = "Exportar"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(336, 40)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(185, 17)
        Me.Label36.TabIndex = 14
        Me.Label36.Text = "HN / HE / Bolsa / Importe"
        '
        'TextBox44
        '
        Me.TextBox44.Location = New System.Drawing.Point(619, 8)
        Me.TextBox44.Name = "TextBox44"
        Me.TextBox44.Size = New System.Drawing.Size(100, 20)
        Me.TextBox44.TabIndex = 6
        Me.TextBox44.Text = "8.16"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(404, 8)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(45, 17)
        Me.Label32.TabIndex = 3
        Me.Label32.Text = "Valor"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(8, 8)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(80, 17)
        Me.Label31.TabIndex = 0
        Me.Label31.Text = "Diferencia"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(561, 8)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(52, 17)
        Me.Label33.TabIndex = 5
        Me.Label33.Text = "Precio"
        '
        'ComboBox2
        '
        Me.ComboBox2.Location = New System.Drawing.Point(94, 8)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(180, 21)
        Me.ComboBox2.TabIndex = 1
        '
        'TextBox40
        '
        Me.TextBox40.Location = New System.Drawing.Point(527, 40)
        Me.TextBox40.Name = "TextBox40"
        Me.TextBox40.Size = New System.Drawing.Size(100, 20)
        Me.TextBox40.TabIndex = 15
        '
        'TextBox41
        '
        Me.TextBox41.Location = New System.Drawing.Point(633, 40)
        Me.TextBox41.Name = "TextBox41"
        Me.TextBox41.Size = New System.Drawing.Size(100, 20)
        Me.TextBox41.TabIndex = 16
        '
        'TextBox42
        '
        Me.TextBox42.Location = New System.Drawing.Point(739, 40)
        Me.TextBox42.Name = "TextBox42"
        Me.TextBox42.Size = New System.Drawing.Size(100, 20)
        Me.TextBox42.TabIndex = 17
        '
        'TextBox43
        '
        Me.TextBox43.Location = New System.Drawing.Point(845, 40)
        Me.TextBox43.Name = "TextBox43"
        Me.TextBox43.Size = New System.Drawing.Size(100, 20)
        Me.TextBox43.TabIndex = 18
        '
        'DataGridView9
        '
        Me.DataGridView9.AllowUserToAddRows = False
        Me.DataGridView9.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView9.Location = New System.Drawing.Point(8, 99)
        Me.DataGridView9.Name = "DataGridView9"
        Me.DataGridView9.Size = New System.Drawing.Size(662, 627)
        Me.DataGridView9.TabIndex = 27
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.RadioButton17)
        Me.Panel8.Controls.Add(Me.RadioButton18)
        Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel8.Location = New System.Drawing.Point(280, 8)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(118, 26)
        Me.Panel8.TabIndex = 2
        '
        'TextBox39
        '
        Me.TextBox39.Location = New System.Drawing.Point(455, 8)
        Me.TextBox39.Name = "TextBox39"
        Me.TextBox39.Size = New System.Drawing.Size(100, 20)
        Me.TextBox39.TabIndex = 4
        Me.TextBox39.Text = "8"
        '
        'RadioButton17
        '
        Me.RadioButton17.AutoSize = True
        Me.RadioButton17.Location = New System.Drawing.Point(4, 5)
        Me.RadioButton17.Name = "RadioButton17"
        Me.RadioButton17.Size = New System.Drawing.Size(37, 17)
        Me.RadioButton17.TabIndex = 0
        Me.RadioButton17.TabStop = True
        Me.RadioButton17.Text = "%"
        Me.RadioButton17.Checked = True
        '
        'RadioButton18
        '
        Me.RadioButton18.AutoSize = True
        Me.RadioButton18.Location = New System.Drawing.Point(47, 5)
        Me.RadioButton18.Name = "RadioButton18"
        Me.RadioButton18.Size = New System.Drawing.Size(65, 17)
        Me.RadioButton18.TabIndex = 1
        Me.RadioButton18.TabStop = True
        Me.RadioButton18.Text = "Horas"
        '
        'TextBox34
        '
        Me.TextBox34.Location = New System.Drawing.Point(1016, 40)
        Me.TextBox34.Name = "TextBox34"
        Me.TextBox34.Size = New System.Drawing.Size(100, 20)
        Me.TextBox34.TabIndex = 20
        '
        'TextBox35
        '
        Me.TextBox35.Location = New System.Drawing.Point(1122, 40)
        Me.TextBox35.Name = "TextBox35"
        Me.TextBox35.Size = New System.Drawing.Size(100, 20)
        Me.TextBox35.TabIndex = 21
        '
        'TextBox36
        '
        Me.TextBox36.Location = New System.Drawing.Point(1228, 40)
        Me.TextBox36.Name = "TextBox36"
        Me.TextBox36.Size = New System.Drawing.Size(100, 20)
        Me.TextBox36.TabIndex = 22
        '
        'TextBox37
        '
        Me.TextBox37.Location = New System.Drawing.Point(8, 71)
        Me.TextBox37.Name = "TextBox37"
        Me.TextBox37.Size = New System.Drawing.Size(100, 20)
        Me.TextBox37.TabIndex = 23
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.RadioButton19)
        Me.Panel9.Controls.Add(Me.RadioButton20)
        Me.Panel9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel9.Location = New System.Drawing.Point(725, 8)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(111, 26)
        Me.Panel9.TabIndex = 7
        '
        'RadioButton19
        '
        Me.RadioButton19.AutoSize = True
        Me.RadioButton19.Location = New System.Drawing.Point(4, 5)
        Me.RadioButton19.Name = "RadioButton19"
        Me.RadioButton19.Size = New System.Drawing.Size(44, 17)
        Me.RadioButton19.TabIndex = 0
        Me.RadioButton19.TabStop = True
        Me.RadioButton19.Text = "Hr"
        Me.RadioButton19.Checked = True
        '
        'RadioButton20
        '
        Me.RadioButton20.AutoSize = True
        Me.RadioButton20.Location = New System.Drawing.Point(54, 5)
        Me.RadioButton20.Name = "RadioButton20"
        Me.RadioButton20.Size = New System.Drawing.Size(51, 17)
        Me.RadioButton20.TabIndex = 1
        Me.RadioButton20.TabStop = True
        Me.RadioButton20.Text = "Hcl"
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(8, 40)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(83, 25)
        Me.Button13.TabIndex = 10
        Me.Button13.Text = "Consultar"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(179, 40)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(45, 17)
        Me.Label30.TabIndex = 12
        Me.Label30.Text = "Total"
        '
        'TextBox38
        '
        Me.TextBox38.Location = New System.Drawing.Point(230, 40)
        Me.TextBox38.Name = "TextBox38"
        Me.TextBox38.Size = New System.Drawing.Size(100, 20)
        Me.TextBox38.TabIndex = 13
        '
        'DataGridView8
        '
        Me.DataGridView8.AllowUserToAddRows = False
        Me.DataGridView8.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView8.Location = New System.Drawing.Point(676, 99)
        Me.DataGridView8.Name = "DataGridView8"
        Me.DataGridView8.Size = New System.Drawing.Size(662, 627)
        Me.DataGridView8.TabIndex = 28
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.RadioButton21)
        Me.Panel10.Controls.Add(Me.RadioButton22)
        Me.Panel10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel10.Location = New System.Drawing.Point(842, 8)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(209, 26)
        Me.Panel10.TabIndex = 8
        '
        'RadioButton21
        '
        Me.RadioButton21.AutoSize = True
        Me.RadioButton21.Location = New System.Drawing.Point(4, 5)
        Me.RadioButton21.Name = "RadioButton21"
        Me.RadioButton21.Size = New System.Drawing.Size(86, 17)
        Me.RadioButton21.TabIndex = 0
        Me.RadioButton21.TabStop = True
        Me.RadioButton21.Text = "Todas HE"
        Me.RadioButton21.Checked = True
        '
        'RadioButton22
        '
        Me.RadioButton22.AutoSize = True
        Me.RadioButton22.Location = New System.Drawing.Point(96, 5)
        Me.RadioButton22.Name = "RadioButton22"
        Me.RadioButton22.Size = New System.Drawing.Size(107, 17)
        Me.RadioButton22.TabIndex = 1
        Me.RadioButton22.TabStop = True
        Me.RadioButton22.Text = "HE grabadas"
        '
        'Panel11
        '
        Me.Panel11.Controls.Add(Me.RadioButton23)
        Me.Panel11.Controls.Add(Me.RadioButton24)
        Me.Panel11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel11.Location = New System.Drawing.Point(1057, 8)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(209, 26)
        Me.Panel11.TabIndex = 9
        '
        'RadioButton23
        '
        Me.RadioButton23.AutoSize = True
        Me.RadioButton23.Location = New System.Drawing.Point(4, 5)
        Me.RadioButton23.Name = "RadioButton23"
        Me.RadioButton23.Size = New System.Drawing.Size(86, 17)
        Me.RadioButton23.TabIndex = 0
        Me.RadioButton23.TabStop = True
        Me.RadioButton23.Text = "Todas HN"
        Me.RadioButton23.Checked = True
        '
        'RadioButton24
        '
        Me.RadioButton24.AutoSize = True
        Me.RadioButton24.Location = New System.Drawing.Point(96, 5)
        Me.RadioButton24.Name = "RadioButton24"
        Me.RadioButton24.Size = New System.Drawing.Size(107, 17)
        Me.RadioButton24.TabIndex = 1
        Me.RadioButton24.TabStop = True
        Me.RadioButton24.Text = "HN grabadas"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(114, 71)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(101, 17)
        Me.Label38.TabIndex = 24
        Me.Label38.Text = "Observaciones"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(951, 40)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(59, 17)
        Me.Label37.TabIndex = 19
        Me.Label37.Text = "Resumen"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(221, 71)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(20, 17)
        Me.Label39.TabIndex = 25
        Me.Label39.Text = ""
        '
        'TextBox45
        '
        Me.TextBox45.Location = New System.Drawing.Point(247, 71)
        Me.TextBox45.Name = "TextBox45"
        Me.TextBox45.Size = New System.Drawing.Size(100, 20)
        Me.TextBox45.TabIndex = 26
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.Label41)
        Me.TabPage9.Controls.Add(Me.DateTimePicker7)
        Me.TabPage9.Controls.Add(Me.Label42)
        Me.TabPage9.Controls.Add(Me.DateTimePicker8)
        Me.TabPage9.Controls.Add(Me.Panel12)
        Me.TabPage9.Controls.Add(Me.Panel220)
        Me.TabPage9.Controls.Add(Me.Panel13)
        Me.TabPage9.Controls.Add(Me.Panel211)
        Me.TabPage9.Controls.Add(Me.Panel221)
        Me.TabPage9.Controls.Add(Me.Panel15)
        Me.TabPage9.Controls.Add(Me.CheckBox8)
        Me.TabPage9.Controls.Add(Me.Button16)
        Me.TabPage9.Controls.Add(Me.Button15)
        Me.TabPage9.Controls.Add(Me.Label43)
        Me.TabPage9.Controls.Add(Me.TextBox46)
        Me.TabPage9.Controls.Add(Me.TextBox47)
        Me.TabPage9.Controls.Add(Me.TextBox48)
        Me.TabPage9.Controls.Add(Me.Label44)
        Me.TabPage9.Controls.Add(Me.TextBox49)
        Me.TabPage9.Controls.Add(Me.TextBox50)
        Me.TabPage9.Controls.Add(Me.TextBox53)
        Me.TabPage9.Controls.Add(Me.Label45)
        Me.TabPage9.Controls.Add(Me.TextBox54)
        Me.TabPage9.Controls.Add(Me.TextBox55)
        Me.TabPage9.Controls.Add(Me.Label60)
        Me.TabPage9.Controls.Add(Me.TextBox63)
        Me.TabPage9.Controls.Add(Me.Label61)
        Me.TabPage9.Controls.Add(Me.TextBox64)
        Me.TabPage9.Controls.Add(Me.Label62)
        Me.TabPage9.Controls.Add(Me.TextBox278)
        Me.TabPage9.Controls.Add(Me.TextBox279)
        Me.TabPage9.Controls.Add(Me.DataGridView10)
        Me.TabPage9.Location = New System.Drawing.Point(4, 22)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage9.Size = New System.Drawing.Size(1346, 734)
        Me.TabPage9.TabIndex = 8
        Me.TabPage9.Text = "Líneas contrato"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'Panel15
        '
        Me.Panel15.Controls.Add(Me.RadioButton33)
        Me.Panel15.Controls.Add(Me.RadioButton34)
        Me.Panel15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel15.Location = New System.Drawing.Point(8, 72)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Size = New System.Drawing.Size(167, 26)
        Me.Panel15.TabIndex = 9
        '
        'RadioButton33
        '
        Me.RadioButton33.AutoSize = True
        Me.RadioButton33.Location = New System.Drawing.Point(4, 5)
        Me.RadioButton33.Name = "RadioButton33"
        Me.RadioButton33.Size = New System.Drawing.Size(65, 17)
        Me.RadioButton33.TabIndex = 0
        Me.RadioButton33.TabStop = True
        Me.RadioButton33.Text = "Todas"
        Me.RadioButton33.Checked = True
        '
        'RadioButton34
        '
        Me.RadioButton34.AutoSize = True
        Me.RadioButton34.Location = New System.Drawing.Point(75, 5)
        Me.RadioButton34.Name = "RadioButton34"
        Me.RadioButton34.Size = New System.Drawing.Size(86, 17)
        Me.RadioButton34.TabIndex = 1
        Me.RadioButton34.TabStop = True
        Me.RadioButton34.Text = "Abiertas"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(514, 72)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(45, 17)
        Me.Label43.TabIndex = 13
        Me.Label43.Text = "Nº OT"
        '
        'Panel13
        '
        Me.Panel13.Controls.Add(Me.RadioButton29)
        Me.Panel13.Controls.Add(Me.RadioButton30)
        Me.Panel13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel13.Location = New System.Drawing.Point(876, 40)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(104, 26)
        Me.Panel13.TabIndex = 6
        '
        'RadioButton29
        '
        Me.RadioButton29.AutoSize = True
        Me.RadioButton29.Location = New System.Drawing.Point(4, 5)
        Me.RadioButton29.Name = "RadioButton29"
        Me.RadioButton29.Size = New System.Drawing.Size(44, 17)
        Me.RadioButton29.TabIndex = 0
        Me.RadioButton29.TabStop = True
        Me.RadioButton29.Text = "Sí"
        Me.RadioButton29.Checked = True
        '
        'RadioButton30
        '
        Me.RadioButton30.AutoSize = True
        Me.RadioButton30.Location = New System.Drawing.Point(54, 5)
        Me.RadioButton30.Name = "RadioButton30"
        Me.RadioButton30.Size = New System.Drawing.Size(44, 17)
        Me.RadioButton30.TabIndex = 1
        Me.RadioButton30.TabStop = True
        Me.RadioButton30.Text = "No"
        '
        'Panel12
        '
        Me.Panel12.Controls.Add(Me.RadioButton27)
        Me.Panel12.Controls.Add(Me.RadioButton28)
        Me.Panel12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel12.Location = New System.Drawing.Point(322, 8)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(335, 26)
        Me.Panel12.TabIndex = 4
        '
        'RadioButton27
        '
        Me.RadioButton27.AutoSize = True
        Me.RadioButton27.Location = New System.Drawing.Point(4, 5)
        Me.RadioButton27.Name = "RadioButton27"
        Me.RadioButton27.Size = New System.Drawing.Size(170, 17)
        Me.RadioButton27.TabIndex = 0
        Me.RadioButton27.TabStop = True
        Me.RadioButton27.Text = "Periodo Seleccionado"
        Me.RadioButton27.Checked = True
        '
        'RadioButton28
        '
        Me.RadioButton28.AutoSize = True
        Me.RadioButton28.Location = New System.Drawing.Point(180, 5)
        Me.RadioButton28.Name = "RadioButton28"
        Me.RadioButton28.Size = New System.Drawing.Size(149, 17)
        Me.RadioButton28.TabIndex = 1
        Me.RadioButton28.TabStop = True
        Me.RadioButton28.Text = "Contrato Completo"
        '
        'RadioButton25
        '
        Me.RadioButton25.AutoSize = True
        Me.RadioButton25.Location = New System.Drawing.Point(4, 5)
        Me.RadioButton25.Name = "RadioButton25"
        Me.RadioButton25.Size = New System.Drawing.Size(205, 17)
        Me.RadioButton25.TabIndex = 0
        Me.RadioButton25.TabStop = True
        Me.RadioButton25.Text = "Datos por Fecha Inicio OT"
        Me.RadioButton25.Checked = True
        '
        'RadioButton26
        '
        Me.RadioButton26.AutoSize = True
        Me.RadioButton26.Location = New System.Drawing.Point(215, 5)
        Me.RadioButton26.Name = "RadioButton26"
        Me.RadioButton26.Size = New System.Drawing.Size(184, 17)
        Me.RadioButton26.TabIndex = 1
        Me.RadioButton26.TabStop = True
        Me.RadioButton26.Text = "Datos por Fecha Fin OT"
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(432, 72)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(76, 25)
        Me.Button15.TabIndex = 12
        Me.Button15.Text = "Exportar"
        Me.Button15.Enabled = False
        Me.Button15.UseVisualStyleBackColor = True
        '
        'TextBox46
        '
        Me.TextBox46.Location = New System.Drawing.Point(565, 72)
        Me.TextBox46.Name = "TextBox46"
        Me.TextBox46.Size = New System.Drawing.Size(100, 20)
        Me.TextBox46.TabIndex = 14
        '
        'TextBox47
        '
        Me.TextBox47.Location = New System.Drawing.Point(671, 72)
        Me.TextBox47.Name = "TextBox47"
        Me.TextBox47.Size = New System.Drawing.Size(100, 20)
        Me.TextBox47.TabIndex = 15
        '
        'TextBox48
        '
        Me.TextBox48.Location = New System.Drawing.Point(777, 72)
        Me.TextBox48.Name = "TextBox48"
        Me.TextBox48.Size = New System.Drawing.Size(100, 20)
        Me.TextBox48.TabIndex = 16
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(8, 8)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(45, 17)
        Me.Label41.TabIndex = 0
        Me.Label41.Text = "Desde"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(165, 8)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(45, 17)
        Me.Label42.TabIndex = 2
        Me.Label42.Text = "Hasta"
        '
        'DateTimePicker7
        '
        Me.DateTimePicker7.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker7.Location = New System.Drawing.Point(59, 8)
        Me.DateTimePicker7.Name = "DateTimePicker7"
        Me.DateTimePicker7.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker7.TabIndex = 1
        '
        'TextBox49
        '
        Me.TextBox49.Location = New System.Drawing.Point(1060, 72)
        Me.TextBox49.Name = "TextBox49"
        Me.TextBox49.Size = New System.Drawing.Size(100, 20)
        Me.TextBox49.TabIndex = 18
        '
        'TextBox50
        '
        Me.TextBox50.Location = New System.Drawing.Point(1166, 72)
        Me.TextBox50.Name = "TextBox50"
        Me.TextBox50.Size = New System.Drawing.Size(100, 20)
        Me.TextBox50.TabIndex = 19
        '
        'TextBox54
        '
        Me.TextBox54.Location = New System.Drawing.Point(200, 104)
        Me.TextBox54.Name = "TextBox54"
        Me.TextBox54.Size = New System.Drawing.Size(100, 20)
        Me.TextBox54.TabIndex = 22
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(343, 72)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(83, 25)
        Me.Button16.TabIndex = 11
        Me.Button16.Text = "Consultar"
        Me.Button16.UseVisualStyleBackColor = True
        '
        'DataGridView10
        '
        Me.DataGridView10.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DataGridView10.AllowUserToAddRows = False
        Me.DataGridView10.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView10.Location = New System.Drawing.Point(8, 132)
        Me.DataGridView10.Name = "DataGridView10"
        Me.DataGridView10.Size = New System.Drawing.Size(1330, 594)
        Me.DataGridView10.TabIndex = 31
        '
        'DateTimePicker8
        '
        Me.DateTimePicker8.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker8.Location = New System.Drawing.Point(216, 8)
        Me.DateTimePicker8.Name = "DateTimePicker8"
        Me.DateTimePicker8.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker8.TabIndex = 3
        '
        'RadioButton31
        '
        Me.RadioButton31.AutoSize = True
        Me.RadioButton31.Location = New System.Drawing.Point(405, 5)
        Me.RadioButton31.Name = "RadioButton31"
        Me.RadioButton31.Size = New System.Drawing.Size(254, 17)
        Me.RadioButton31.TabIndex = 2
        Me.RadioButton31.TabStop = True
        Me.RadioButton31.Text = "Datos por Fecha Certificación OT"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(114, 104)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(80, 17)
        Me.Label45.TabIndex = 21
        Me.Label45.Text = "Desviación"
        '
        'TextBox55
        '
        Me.TextBox55.Location = New System.Drawing.Point(306, 104)
        Me.TextBox55.Name = "TextBox55"
        Me.TextBox55.Size = New System.Drawing.Size(100, 20)
        Me.TextBox55.TabIndex = 23
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(883, 72)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(171, 17)
        Me.Label44.TabIndex = 17
        Me.Label44.Text = "Ejecutado / Certificado"
        '
        'TextBox53
        '
        Me.TextBox53.Location = New System.Drawing.Point(8, 104)
        Me.TextBox53.Name = "TextBox53"
        Me.TextBox53.Size = New System.Drawing.Size(100, 20)
        Me.TextBox53.TabIndex = 20
        '
        'Panel16
        '
        Me.Panel16.Controls.Add(Me.RadioButton36)
        Me.Panel16.Controls.Add(Me.RadioButton37)
        Me.Panel16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel16.Location = New System.Drawing.Point(230, 40)
        Me.Panel16.Name = "Panel16"
        Me.Panel16.Size = New System.Drawing.Size(111, 26)
        Me.Panel16.TabIndex = 7
        '
        'RadioButton36
        '
        Me.RadioButton36.AutoSize = True
        Me.RadioButton36.Location = New System.Drawing.Point(4, 5)
        Me.RadioButton36.Name = "RadioButton36"
        Me.RadioButton36.Size = New System.Drawing.Size(44, 17)
        Me.RadioButton36.TabIndex = 0
        Me.RadioButton36.TabStop = True
        Me.RadioButton36.Text = "Hr"
        Me.RadioButton36.Checked = True
        '
        'RadioButton37
        '
        Me.RadioButton37.AutoSize = True
        Me.RadioButton37.Location = New System.Drawing.Point(54, 5)
        Me.RadioButton37.Name = "RadioButton37"
        Me.RadioButton37.Size = New System.Drawing.Size(51, 17)
        Me.RadioButton37.TabIndex = 1
        Me.RadioButton37.TabStop = True
        Me.RadioButton37.Text = "Hcl"
        '
        'Panel14
        '
        Me.Panel14.Controls.Add(Me.RadioButton32)
        Me.Panel14.Controls.Add(Me.RadioButton35)
        Me.Panel14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel14.Location = New System.Drawing.Point(322, 8)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(335, 26)
        Me.Panel14.TabIndex = 4
        '
        'RadioButton32
        '
        Me.RadioButton32.AutoSize = True
        Me.RadioButton32.Location = New System.Drawing.Point(4, 5)
        Me.RadioButton32.Name = "RadioButton32"
        Me.RadioButton32.Size = New System.Drawing.Size(149, 17)
        Me.RadioButton32.TabIndex = 0
        Me.RadioButton32.TabStop = True
        Me.RadioButton32.Text = "Contrato Completo"
        Me.RadioButton32.Checked = True
        '
        'RadioButton35
        '
        Me.RadioButton35.AutoSize = True
        Me.RadioButton35.Location = New System.Drawing.Point(159, 5)
        Me.RadioButton35.Name = "RadioButton35"
        Me.RadioButton35.Size = New System.Drawing.Size(170, 17)
        Me.RadioButton35.TabIndex = 1
        Me.RadioButton35.TabStop = True
        Me.RadioButton35.Text = "Periodo Seleccionado"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(8, 8)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(45, 17)
        Me.Label50.TabIndex = 0
        Me.Label50.Text = "Desde"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(165, 8)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(45, 17)
        Me.Label51.TabIndex = 2
        Me.Label51.Text = "Hasta"
        '
        'DateTimePicker9
        '
        Me.DateTimePicker9.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker9.Location = New System.Drawing.Point(59, 8)
        Me.DateTimePicker9.Name = "DateTimePicker9"
        Me.DateTimePicker9.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker9.TabIndex = 1
        '
        'DateTimePicker10
        '
        Me.DateTimePicker10.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker10.Location = New System.Drawing.Point(216, 8)
        Me.DateTimePicker10.Name = "DateTimePicker10"
        Me.DateTimePicker10.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker10.TabIndex = 3
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(557, 72)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(59, 17)
        Me.Label52.TabIndex = 20
        Me.Label52.Text = "Totales"
        '
        'Panel18
        '
        Me.Panel18.Controls.Add(Me.RadioButton40)
        Me.Panel18.Controls.Add(Me.RadioButton41)
        Me.Panel18.Controls.Add(Me.RadioButton42)
        Me.Panel18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel18.Location = New System.Drawing.Point(663, 8)
        Me.Panel18.Name = "Panel18"
        Me.Panel18.Size = New System.Drawing.Size(623, 26)
        Me.Panel18.TabIndex = 5
        '
        'RadioButton40
        '
        Me.RadioButton40.AutoSize = True
        Me.RadioButton40.Location = New System.Drawing.Point(4, 5)
        Me.RadioButton40.Name = "RadioButton40"
        Me.RadioButton40.Size = New System.Drawing.Size(205, 17)
        Me.RadioButton40.TabIndex = 0
        Me.RadioButton40.TabStop = True
        Me.RadioButton40.Text = "Datos por Fecha Inicio OT"
        Me.RadioButton40.Checked = True
        '
        'RadioButton41
        '
        Me.RadioButton41.AutoSize = True
        Me.RadioButton41.Location = New System.Drawing.Point(215, 5)
        Me.RadioButton41.Name = "RadioButton41"
        Me.RadioButton41.Size = New System.Drawing.Size(184, 17)
        Me.RadioButton41.TabIndex = 1
        Me.RadioButton41.TabStop = True
        Me.RadioButton41.Text = "Datos por Fecha Fin OT"
        '
        'RadioButton42
        '
        Me.RadioButton42.AutoSize = True
        Me.RadioButton42.Location = New System.Drawing.Point(405, 5)
        Me.RadioButton42.Name = "RadioButton42"
        Me.RadioButton42.Size = New System.Drawing.Size(212, 17)
        Me.RadioButton42.TabIndex = 2
        Me.RadioButton42.TabStop = True
        Me.RadioButton42.Text = "Datos por Fecha de Trabajo"
        '
        'TextBox51
        '
        Me.TextBox51.Location = New System.Drawing.Point(622, 72)
        Me.TextBox51.Name = "TextBox51"
        Me.TextBox51.Size = New System.Drawing.Size(100, 20)
        Me.TextBox51.TabIndex = 21
        '
        'TextBox52
        '
        Me.TextBox52.Location = New System.Drawing.Point(728, 72)
        Me.TextBox52.Name = "TextBox52"
        Me.TextBox52.Size = New System.Drawing.Size(100, 20)
        Me.TextBox52.TabIndex = 22
        '
        'TextBox56
        '
        Me.TextBox56.Location = New System.Drawing.Point(834, 72)
        Me.TextBox56.Name = "TextBox56"
        Me.TextBox56.Size = New System.Drawing.Size(100, 20)
        Me.TextBox56.TabIndex = 23
        '
        'TabPage10
        '
        Me.TabPage10.Controls.Add(Me.Label53)
        Me.TabPage10.Controls.Add(Me.DateTimePicker11)
        Me.TabPage10.Controls.Add(Me.Label54)
        Me.TabPage10.Controls.Add(Me.DateTimePicker12)
        Me.TabPage10.Controls.Add(Me.Panel17)
        Me.TabPage10.Controls.Add(Me.Panel20)
        Me.TabPage10.Controls.Add(Me.Panel19)
        Me.TabPage10.Controls.Add(Me.Panel22)
        Me.TabPage10.Controls.Add(Me.Panel214)
        Me.TabPage10.Controls.Add(Me.Panel21)
        Me.TabPage10.Controls.Add(Me.Label59)
        Me.TabPage10.Controls.Add(Me.ComboBox3)
        Me.TabPage10.Controls.Add(Me.Button18)
        Me.TabPage10.Controls.Add(Me.Button17)
        Me.TabPage10.Controls.Add(Me.Label55)
        Me.TabPage10.Controls.Add(Me.TextBox57)
        Me.TabPage10.Controls.Add(Me.Label56)
        Me.TabPage10.Controls.Add(Me.TextBox58)
        Me.TabPage10.Controls.Add(Me.Label57)
        Me.TabPage10.Controls.Add(Me.TextBox59)
        Me.TabPage10.Controls.Add(Me.Label58)
        Me.TabPage10.Controls.Add(Me.TextBox60)
        Me.TabPage10.Controls.Add(Me.TextBox61)
        Me.TabPage10.Controls.Add(Me.TextBox62)
        Me.TabPage10.Controls.Add(Me.Panel23)
        Me.TabPage10.Controls.Add(Me.DataGridView11)
        Me.TabPage10.Controls.Add(Me.Chart11)
        Me.TabPage10.Controls.Add(Me.Chart12)
        Me.TabPage10.Controls.Add(Me.Chart13)
        Me.TabPage10.Controls.Add(Me.Chart14)
        Me.TabPage10.Controls.Add(Me.Chart15)
        Me.TabPage10.Controls.Add(Me.Chart16)
        Me.TabPage10.Location = New System.Drawing.Point(4, 22)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage10.Size = New System.Drawing.Size(1346, 734)
        Me.TabPage10.TabIndex = 9
        Me.TabPage10.Text = "Evolución"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'Panel23
        '
        Me.Panel23.Location = New System.Drawing.Point(876, 72)
        Me.Panel23.Name = "Panel23"
        Me.Panel23.Size = New System.Drawing.Size(110, 26)
        Me.Panel23.TabIndex = 24
        '
        'Panel22
        '
        Me.Panel22.Controls.Add(Me.RadioButton38)
        Me.Panel22.Controls.Add(Me.RadioButton54)
        Me.Panel22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel22.Location = New System.Drawing.Point(8, 40)
        Me.Panel22.Name = "Panel22"
        Me.Panel22.Size = New System.Drawing.Size(216, 26)
        Me.Panel22.TabIndex = 7
        '
        'RadioButton38
        '
        Me.RadioButton38.AutoSize = True
        Me.RadioButton38.Location = New System.Drawing.Point(4, 5)
        Me.RadioButton38.Name = "RadioButton38"
        Me.RadioButton38.Size = New System.Drawing.Size(93, 17)
        Me.RadioButton38.TabIndex = 0
        Me.RadioButton38.TabStop = True
        Me.RadioButton38.Text = "Ejecutado"
        Me.RadioButton38.Checked = True
        '
        'RadioButton54
        '
        Me.RadioButton54.AutoSize = True
        Me.RadioButton54.Location = New System.Drawing.Point(103, 5)
        Me.RadioButton54.Name = "RadioButton54"
        Me.RadioButton54.Size = New System.Drawing.Size(107, 17)
        Me.RadioButton54.TabIndex = 1
        Me.RadioButton54.TabStop = True
        Me.RadioButton54.Text = "Certificado"
        '
        'TextBox57
        '
        Me.TextBox57.Location = New System.Drawing.Point(38, 72)
        Me.TextBox57.Name = "TextBox57"
        Me.TextBox57.Size = New System.Drawing.Size(100, 20)
        Me.TextBox57.TabIndex = 15
        '
        'TextBox58
        '
        Me.TextBox58.Location = New System.Drawing.Point(352, 72)
        Me.TextBox58.Name = "TextBox58"
        Me.TextBox58.Size = New System.Drawing.Size(100, 20)
        Me.TextBox58.TabIndex = 17
        '
        'TextBox59
        '
        Me.TextBox59.Location = New System.Drawing.Point(181, 72)
        Me.TextBox59.Name = "TextBox59"
        Me.TextBox59.Size = New System.Drawing.Size(100, 20)
        Me.TextBox59.TabIndex = 19
        '
        'DataGridView11
        '
        Me.DataGridView11.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.DataGridView11.AllowUserToAddRows = False
        Me.DataGridView11.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView11.Location = New System.Drawing.Point(8, 106)
        Me.DataGridView11.Name = "DataGridView11"
        Me.DataGridView11.Size = New System.Drawing.Size(662, 620)
        Me.DataGridView11.TabIndex = 25
        '
        'Button17
        '
        Me.Button17.Location = New System.Drawing.Point(1205, 40)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(76, 25)
        Me.Button17.TabIndex = 13
        Me.Button17.Text = "Exportar"
        Me.Button17.Enabled = False
        Me.Button17.UseVisualStyleBackColor = True
        '
        'Button18
        '
        Me.Button18.Location = New System.Drawing.Point(1116, 40)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(83, 25)
        Me.Button18.TabIndex = 12
        Me.Button18.Text = "Consultar"
        Me.Button18.UseVisualStyleBackColor = True
        '
        'Panel21
        '
        Me.Panel21.Controls.Add(Me.RadioButton48)
        Me.Panel21.Controls.Add(Me.RadioButton51)
        Me.Panel21.Controls.Add(Me.RadioButton52)
        Me.Panel21.Controls.Add(Me.RadioButton53)
        Me.Panel21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel21.Location = New System.Drawing.Point(410, 40)
        Me.Panel21.Name = "Panel21"
        Me.Panel21.Size = New System.Drawing.Size(435, 26)
        Me.Panel21.TabIndex = 9
        '
        'RadioButton53
        '
        Me.RadioButton53.AutoSize = True
        Me.RadioButton53.Location = New System.Drawing.Point(315, 5)
        Me.RadioButton53.Name = "RadioButton53"
        Me.RadioButton53.Size = New System.Drawing.Size(114, 17)
        Me.RadioButton53.TabIndex = 3
        Me.RadioButton53.TabStop = True
        Me.RadioButton53.Text = "Jefes Equipo"
        '
        'RadioButton52
        '
        Me.RadioButton52.AutoSize = True
        Me.RadioButton52.Location = New System.Drawing.Point(195, 5)
        Me.RadioButton52.Name = "RadioButton52"
        Me.RadioButton52.Size = New System.Drawing.Size(114, 17)
        Me.RadioButton52.TabIndex = 2
        Me.RadioButton52.TabStop = True
        Me.RadioButton52.Text = "Supervisores"
        '
        'RadioButton51
        '
        Me.RadioButton51.AutoSize = True
        Me.RadioButton51.Location = New System.Drawing.Point(89, 5)
        Me.RadioButton51.Name = "RadioButton51"
        Me.RadioButton51.Size = New System.Drawing.Size(100, 17)
        Me.RadioButton51.TabIndex = 1
        Me.RadioButton51.TabStop = True
        Me.RadioButton51.Text = "Subasuntos"
        '
        'Panel20
        '
        Me.Panel20.Controls.Add(Me.RadioButton44)
        Me.Panel20.Controls.Add(Me.RadioButton45)
        Me.Panel20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel20.Location = New System.Drawing.Point(663, 8)
        Me.Panel20.Name = "Panel20"
        Me.Panel20.Size = New System.Drawing.Size(405, 26)
        Me.Panel20.TabIndex = 5
        '
        'RadioButton44
        '
        Me.RadioButton44.AutoSize = True
        Me.RadioButton44.Location = New System.Drawing.Point(4, 5)
        Me.RadioButton44.Name = "RadioButton44"
        Me.RadioButton44.Size = New System.Drawing.Size(205, 17)
        Me.RadioButton44.TabIndex = 0
        Me.RadioButton44.TabStop = True
        Me.RadioButton44.Text = "Datos por Fecha Inicio OT"
        Me.RadioButton44.Checked = True
        '
        'RadioButton45
        '
        Me.RadioButton45.AutoSize = True
        Me.RadioButton45.Location = New System.Drawing.Point(215, 5)
        Me.RadioButton45.Name = "RadioButton45"
        Me.RadioButton45.Size = New System.Drawing.Size(184, 17)
        Me.RadioButton45.TabIndex = 1
        Me.RadioButton45.TabStop = True
        Me.RadioButton45.Text = "Datos por Fecha Fin OT"
        '
        'Panel19
        '
        Me.Panel19.Controls.Add(Me.RadioButton46)
        Me.Panel19.Controls.Add(Me.RadioButton47)
        Me.Panel19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel19.Location = New System.Drawing.Point(1074, 8)
        Me.Panel19.Name = "Panel19"
        Me.Panel19.Size = New System.Drawing.Size(111, 26)
        Me.Panel19.TabIndex = 6
        '
        'RadioButton46
        '
        Me.RadioButton46.AutoSize = True
        Me.RadioButton46.Location = New System.Drawing.Point(4, 5)
        Me.RadioButton46.Name = "RadioButton46"
        Me.RadioButton46.Size = New System.Drawing.Size(44, 17)
        Me.RadioButton46.TabIndex = 0
        Me.RadioButton46.TabStop = True
        Me.RadioButton46.Text = "Hr"
        Me.RadioButton46.Checked = True
        '
        'RadioButton47
        '
        Me.RadioButton47.AutoSize = True
        Me.RadioButton47.Location = New System.Drawing.Point(54, 5)
        Me.RadioButton47.Name = "RadioButton47"
        Me.RadioButton47.Size = New System.Drawing.Size(51, 17)
        Me.RadioButton47.TabIndex = 1
        Me.RadioButton47.TabStop = True
        Me.RadioButton47.Text = "Hcl"
        '
        'Panel17
        '
        Me.Panel17.Controls.Add(Me.RadioButton39)
        Me.Panel17.Controls.Add(Me.RadioButton43)
        Me.Panel17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel17.Location = New System.Drawing.Point(322, 8)
        Me.Panel17.Name = "Panel17"
        Me.Panel17.Size = New System.Drawing.Size(335, 26)
        Me.Panel17.TabIndex = 4
        '
        'RadioButton39
        '
        Me.RadioButton39.AutoSize = True
        Me.RadioButton39.Location = New System.Drawing.Point(4, 5)
        Me.RadioButton39.Name = "RadioButton39"
        Me.RadioButton39.Size = New System.Drawing.Size(149, 17)
        Me.RadioButton39.TabIndex = 0
        Me.RadioButton39.TabStop = True
        Me.RadioButton39.Text = "Contrato Completo"
        Me.RadioButton39.Checked = True
        '
        'RadioButton43
        '
        Me.RadioButton43.AutoSize = True
        Me.RadioButton43.Location = New System.Drawing.Point(159, 5)
        Me.RadioButton43.Name = "RadioButton43"
        Me.RadioButton43.Size = New System.Drawing.Size(170, 17)
        Me.RadioButton43.TabIndex = 1
        Me.RadioButton43.TabStop = True
        Me.RadioButton43.Text = "Periodo Seleccionado"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(8, 8)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(45, 17)
        Me.Label53.TabIndex = 0
        Me.Label53.Text = "Desde"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(165, 8)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(45, 17)
        Me.Label54.TabIndex = 2
        Me.Label54.Text = "Hasta"
        '
        'DateTimePicker11
        '
        Me.DateTimePicker11.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker11.Location = New System.Drawing.Point(59, 8)
        Me.DateTimePicker11.Name = "DateTimePicker11"
        Me.DateTimePicker11.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker11.TabIndex = 1
        '
        'DateTimePicker12
        '
        Me.DateTimePicker12.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker12.Location = New System.Drawing.Point(216, 8)
        Me.DateTimePicker12.Name = "DateTimePicker12"
        Me.DateTimePicker12.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker12.TabIndex = 3
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(458, 72)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(94, 17)
        Me.Label58.TabIndex = 20
        Me.Label58.Text = "Precio medio"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(287, 72)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(59, 17)
        Me.Label57.TabIndex = 18
        Me.Label57.Text = "Importe"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(144, 72)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(31, 17)
        Me.Label56.TabIndex = 16
        Me.Label56.Text = "OT"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(8, 72)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(24, 17)
        Me.Label55.TabIndex = 14
        Me.Label55.Text = "Hr"
        '
        'TextBox60
        '
        Me.TextBox60.Location = New System.Drawing.Point(664, 72)
        Me.TextBox60.Name = "TextBox60"
        Me.TextBox60.Size = New System.Drawing.Size(100, 20)
        Me.TextBox60.TabIndex = 21
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(851, 40)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(73, 17)
        Me.Label59.TabIndex = 10
        Me.Label59.Text = "Selección"
        '
        'ComboBox3
        '
        Me.ComboBox3.Location = New System.Drawing.Point(930, 40)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(180, 21)
        Me.ComboBox3.TabIndex = 11
        '
        'RadioButton48
        '
        Me.RadioButton48.AutoSize = True
        Me.RadioButton48.Location = New System.Drawing.Point(4, 5)
        Me.RadioButton48.Name = "RadioButton48"
        Me.RadioButton48.Size = New System.Drawing.Size(79, 17)
        Me.RadioButton48.TabIndex = 0
        Me.RadioButton48.TabStop = True
        Me.RadioButton48.Text = "General"
        Me.RadioButton48.Checked = True
        '
        'TextBox62
        '
        Me.TextBox62.Location = New System.Drawing.Point(770, 72)
        Me.TextBox62.Name = "TextBox62"
        Me.TextBox62.Size = New System.Drawing.Size(100, 20)
        Me.TextBox62.TabIndex = 23
        '
        'TextBox61
        '
        Me.TextBox61.Location = New System.Drawing.Point(558, 72)
        Me.TextBox61.Name = "TextBox61"
        Me.TextBox61.Size = New System.Drawing.Size(100, 20)
        Me.TextBox61.TabIndex = 22
        '
        'Chart11
        '
        Me.Chart11.Location = New System.Drawing.Point(676, 106)
        Me.Chart11.Name = "Chart11"
        Me.Chart11.Size = New System.Drawing.Size(328, 202)
        Me.Chart11.TabIndex = 26
        '
        'Chart16
        '
        Me.Chart16.Location = New System.Drawing.Point(1010, 522)
        Me.Chart16.Name = "Chart16"
        Me.Chart16.Size = New System.Drawing.Size(328, 202)
        Me.Chart16.TabIndex = 31
        '
        'Chart13
        '
        Me.Chart13.Location = New System.Drawing.Point(676, 314)
        Me.Chart13.Name = "Chart13"
        Me.Chart13.Size = New System.Drawing.Size(328, 202)
        Me.Chart13.TabIndex = 28
        '
        'Chart15
        '
        Me.Chart15.Location = New System.Drawing.Point(676, 522)
        Me.Chart15.Name = "Chart15"
        Me.Chart15.Size = New System.Drawing.Size(328, 202)
        Me.Chart15.TabIndex = 30
        '
        'Chart12
        '
        Me.Chart12.Location = New System.Drawing.Point(1010, 106)
        Me.Chart12.Name = "Chart12"
        Me.Chart12.Size = New System.Drawing.Size(328, 202)
        Me.Chart12.TabIndex = 27
        '
        'Chart14
        '
        Me.Chart14.Location = New System.Drawing.Point(1010, 314)
        Me.Chart14.Name = "Chart14"
        Me.Chart14.Size = New System.Drawing.Size(328, 202)
        Me.Chart14.TabIndex = 29
        '
        'Panel24
        '
        Me.Panel24.Controls.Add(Me.RadioButton49)
        Me.Panel24.Controls.Add(Me.RadioButton50)
        Me.Panel24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel24.Location = New System.Drawing.Point(8, 8)
        Me.Panel24.Name = "Panel24"
        Me.Panel24.Size = New System.Drawing.Size(286, 26)
        Me.Panel24.TabIndex = 0
        '
        'RadioButton49
        '
        Me.RadioButton49.AutoSize = True
        Me.RadioButton49.Location = New System.Drawing.Point(4, 5)
        Me.RadioButton49.Name = "RadioButton49"
        Me.RadioButton49.Size = New System.Drawing.Size(135, 17)
        Me.RadioButton49.TabIndex = 0
        Me.RadioButton49.TabStop = True
        Me.RadioButton49.Text = "Ver Descripción"
        Me.RadioButton49.Checked = True
        '
        'RadioButton50
        '
        Me.RadioButton50.AutoSize = True
        Me.RadioButton50.Location = New System.Drawing.Point(145, 5)
        Me.RadioButton50.Name = "RadioButton50"
        Me.RadioButton50.Size = New System.Drawing.Size(135, 17)
        Me.RadioButton50.TabIndex = 1
        Me.RadioButton50.TabStop = True
        Me.RadioButton50.Text = "Sin Descripción"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(412, 104)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(115, 17)
        Me.Label60.TabIndex = 24
        Me.Label60.Text = "Desv. directa %"
        '
        'TextBox63
        '
        Me.TextBox63.Location = New System.Drawing.Point(533, 104)
        Me.TextBox63.Name = "TextBox63"
        Me.TextBox63.Size = New System.Drawing.Size(100, 20)
        Me.TextBox63.TabIndex = 25
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(639, 104)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(129, 17)
        Me.Label61.TabIndex = 26
        Me.Label61.Text = "Desv. indirecta %"
        '
        'TextBox64
        '
        Me.TextBox64.Location = New System.Drawing.Point(774, 104)
        Me.TextBox64.Name = "TextBox64"
        Me.TextBox64.Size = New System.Drawing.Size(100, 20)
        Me.TextBox64.TabIndex = 27
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(8, 40)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(177, 17)
        Me.CheckBox2.TabIndex = 8
        Me.CheckBox2.Text = "Incluir OT temporales"
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(880, 104)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(87, 17)
        Me.Label62.TabIndex = 28
        Me.Label62.Text = "OT / OT-día"
        '
        'Panel26
        '
        Me.Panel26.Controls.Add(Me.RadioButton57)
        Me.Panel26.Controls.Add(Me.RadioButton58)
        Me.Panel26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel26.Location = New System.Drawing.Point(723, 8)
        Me.Panel26.Name = "Panel26"
        Me.Panel26.Size = New System.Drawing.Size(279, 26)
        Me.Panel26.TabIndex = 6
        '
        'RadioButton57
        '
        Me.RadioButton57.AutoSize = True
        Me.RadioButton57.Location = New System.Drawing.Point(4, 5)
        Me.RadioButton57.Name = "RadioButton57"
        Me.RadioButton57.Size = New System.Drawing.Size(93, 17)
        Me.RadioButton57.TabIndex = 0
        Me.RadioButton57.TabStop = True
        Me.RadioButton57.Text = "Todas Hcl"
        Me.RadioButton57.Checked = True
        '
        'RadioButton58
        '
        Me.RadioButton58.AutoSize = True
        Me.RadioButton58.Location = New System.Drawing.Point(103, 5)
        Me.RadioButton58.Name = "RadioButton58"
        Me.RadioButton58.Size = New System.Drawing.Size(170, 17)
        Me.RadioButton58.TabIndex = 1
        Me.RadioButton58.TabStop = True
        Me.RadioButton58.Text = "Hcl grabadas cliente"
        '
        'TabPage11
        '
        Me.TabPage11.Controls.Add(Me.Label64)
        Me.TabPage11.Controls.Add(Me.DateTimePicker13)
        Me.TabPage11.Controls.Add(Me.Label65)
        Me.TabPage11.Controls.Add(Me.DateTimePicker14)
        Me.TabPage11.Controls.Add(Me.Panel28)
        Me.TabPage11.Controls.Add(Me.RadioButton65)
        Me.TabPage11.Controls.Add(Me.RadioButton56)
        Me.TabPage11.Controls.Add(Me.Button20)
        Me.TabPage11.Controls.Add(Me.Button19)
        Me.TabPage11.Controls.Add(Me.Button21)
        Me.TabPage11.Controls.Add(Me.Label63)
        Me.TabPage11.Controls.Add(Me.TextBox65)
        Me.TabPage11.Controls.Add(Me.Label66)
        Me.TabPage11.Controls.Add(Me.TextBox66)
        Me.TabPage11.Controls.Add(Me.Label67)
        Me.TabPage11.Controls.Add(Me.TextBox67)
        Me.TabPage11.Controls.Add(Me.Label68)
        Me.TabPage11.Controls.Add(Me.TextBox68)
        Me.TabPage11.Controls.Add(Me.Label69)
        Me.TabPage11.Controls.Add(Me.TextBox69)
        Me.TabPage11.Controls.Add(Me.Label70)
        Me.TabPage11.Controls.Add(Me.TextBox70)
        Me.TabPage11.Controls.Add(Me.TextBox71)
        Me.TabPage11.Controls.Add(Me.TextBox72)
        Me.TabPage11.Controls.Add(Me.TextBox73)
        Me.TabPage11.Controls.Add(Me.Label71)
        Me.TabPage11.Controls.Add(Me.TextBox74)
        Me.TabPage11.Controls.Add(Me.Label72)
        Me.TabPage11.Controls.Add(Me.TextBox75)
        Me.TabPage11.Controls.Add(Me.TextBox76)
        Me.TabPage11.Controls.Add(Me.DataGridView13)
        Me.TabPage11.Controls.Add(Me.DataGridView12)
        Me.TabPage11.Location = New System.Drawing.Point(4, 22)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage11.Size = New System.Drawing.Size(1346, 734)
        Me.TabPage11.TabIndex = 10
        Me.TabPage11.Text = "Carga trabajo"
        Me.TabPage11.UseVisualStyleBackColor = True
        '
        'Panel28
        '
        Me.Panel28.Controls.Add(Me.RadioButton62)
        Me.Panel28.Controls.Add(Me.RadioButton63)
        Me.Panel28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel28.Location = New System.Drawing.Point(322, 8)
        Me.Panel28.Name = "Panel28"
        Me.Panel28.Size = New System.Drawing.Size(335, 26)
        Me.Panel28.TabIndex = 4
        '
        'RadioButton62
        '
        Me.RadioButton62.AutoSize = True
        Me.RadioButton62.Location = New System.Drawing.Point(4, 5)
        Me.RadioButton62.Name = "RadioButton62"
        Me.RadioButton62.Size = New System.Drawing.Size(170, 17)
        Me.RadioButton62.TabIndex = 0
        Me.RadioButton62.TabStop = True
        Me.RadioButton62.Text = "Periodo Seleccionado"
        Me.RadioButton62.Checked = True
        '
        'RadioButton63
        '
        Me.RadioButton63.AutoSize = True
        Me.RadioButton63.Location = New System.Drawing.Point(180, 5)
        Me.RadioButton63.Name = "RadioButton63"
        Me.RadioButton63.Size = New System.Drawing.Size(149, 17)
        Me.RadioButton63.TabIndex = 1
        Me.RadioButton63.TabStop = True
        Me.RadioButton63.Text = "Contrato Completo"
        '
        'RadioButton65
        '
        Me.RadioButton65.AutoSize = True
        Me.RadioButton65.Location = New System.Drawing.Point(663, 8)
        Me.RadioButton65.Name = "RadioButton65"
        Me.RadioButton65.Size = New System.Drawing.Size(205, 17)
        Me.RadioButton65.TabIndex = 5
        Me.RadioButton65.TabStop = True
        Me.RadioButton65.Text = "Datos por Fecha Inicio OT"
        Me.RadioButton65.Checked = True
        '
        'Button19
        '
        Me.Button19.Location = New System.Drawing.Point(8, 40)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(132, 25)
        Me.Button19.TabIndex = 8
        Me.Button19.Text = "Exportar resumen"
        Me.Button19.Enabled = False
        Me.Button19.UseVisualStyleBackColor = True
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(8, 8)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(45, 17)
        Me.Label64.TabIndex = 0
        Me.Label64.Text = "Desde"
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(165, 8)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(45, 17)
        Me.Label65.TabIndex = 2
        Me.Label65.Text = "Hasta"
        '
        'DateTimePicker13
        '
        Me.DateTimePicker13.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker13.Location = New System.Drawing.Point(59, 8)
        Me.DateTimePicker13.Name = "DateTimePicker13"
        Me.DateTimePicker13.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker13.TabIndex = 1
        '
        'Button20
        '
        Me.Button20.Location = New System.Drawing.Point(1134, 8)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(83, 25)
        Me.Button20.TabIndex = 7
        Me.Button20.Text = "Consultar"
        Me.Button20.UseVisualStyleBackColor = True
        '
        'DataGridView12
        '
        Me.DataGridView12.AllowUserToAddRows = False
        Me.DataGridView12.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView12.Location = New System.Drawing.Point(676, 99)
        Me.DataGridView12.Name = "DataGridView12"
        Me.DataGridView12.Size = New System.Drawing.Size(662, 627)
        Me.DataGridView12.TabIndex = 31
        '
        'DateTimePicker14
        '
        Me.DateTimePicker14.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker14.Location = New System.Drawing.Point(216, 8)
        Me.DateTimePicker14.Name = "DateTimePicker14"
        Me.DateTimePicker14.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker14.TabIndex = 3
        '
        'RadioButton56
        '
        Me.RadioButton56.AutoSize = True
        Me.RadioButton56.Location = New System.Drawing.Point(874, 8)
        Me.RadioButton56.Name = "RadioButton56"
        Me.RadioButton56.Size = New System.Drawing.Size(254, 17)
        Me.RadioButton56.TabIndex = 6
        Me.RadioButton56.TabStop = True
        Me.RadioButton56.Text = "Datos por Fecha de Carga Trabajo"
        '
        'Button21
        '
        Me.Button21.Location = New System.Drawing.Point(146, 40)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(132, 25)
        Me.Button21.TabIndex = 9
        Me.Button21.Text = "Exportar detalle"
        Me.Button21.Enabled = False
        Me.Button21.UseVisualStyleBackColor = True
        '
        'DataGridView13
        '
        Me.DataGridView13.AllowUserToAddRows = False
        Me.DataGridView13.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView13.Location = New System.Drawing.Point(8, 99)
        Me.DataGridView13.Name = "DataGridView13"
        Me.DataGridView13.Size = New System.Drawing.Size(662, 627)
        Me.DataGridView13.TabIndex = 30
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(1104, 40)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(66, 17)
        Me.Label70.TabIndex = 20
        Me.Label70.Text = "OT N2"
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(905, 40)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(87, 17)
        Me.Label69.TabIndex = 18
        Me.Label69.Text = "OT N1"
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(720, 40)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(73, 17)
        Me.Label68.TabIndex = 16
        Me.Label68.Text = "N1"
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(577, 40)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(31, 17)
        Me.Label67.TabIndex = 14
        Me.Label67.Text = "% N2"
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(441, 40)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(24, 17)
        Me.Label66.TabIndex = 12
        Me.Label66.Text = "N2"
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(284, 40)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(45, 17)
        Me.Label63.TabIndex = 10
        Me.Label63.Text = "% N1"
        '
        'TextBox71
        '
        Me.TextBox71.Location = New System.Drawing.Point(8, 71)
        Me.TextBox71.Name = "TextBox71"
        Me.TextBox71.Size = New System.Drawing.Size(100, 20)
        Me.TextBox71.TabIndex = 22
        '
        'TextBox72
        '
        Me.TextBox72.Location = New System.Drawing.Point(114, 71)
        Me.TextBox72.Name = "TextBox72"
        Me.TextBox72.Size = New System.Drawing.Size(100, 20)
        Me.TextBox72.TabIndex = 23
        '
        'TextBox73
        '
        Me.TextBox73.Location = New System.Drawing.Point(220, 71)
        Me.TextBox73.Name = "TextBox73"
        Me.TextBox73.Size = New System.Drawing.Size(100, 20)
        Me.TextBox73.TabIndex = 24
        '
        'TextBox70
        '
        Me.TextBox70.Location = New System.Drawing.Point(1176, 40)
        Me.TextBox70.Name = "TextBox70"
        Me.TextBox70.Size = New System.Drawing.Size(100, 20)
        Me.TextBox70.TabIndex = 21
        '
        'TextBox65
        '
        Me.TextBox65.Location = New System.Drawing.Point(335, 40)
        Me.TextBox65.Name = "TextBox65"
        Me.TextBox65.Size = New System.Drawing.Size(100, 20)
        Me.TextBox65.TabIndex = 11
        '
        'TextBox66
        '
        Me.TextBox66.Location = New System.Drawing.Point(471, 40)
        Me.TextBox66.Name = "TextBox66"
        Me.TextBox66.Size = New System.Drawing.Size(100, 20)
        Me.TextBox66.TabIndex = 13
        '
        'TextBox67
        '
        Me.TextBox67.Location = New System.Drawing.Point(614, 40)
        Me.TextBox67.Name = "TextBox67"
        Me.TextBox67.Size = New System.Drawing.Size(100, 20)
        Me.TextBox67.TabIndex = 15
        '
        'TextBox68
        '
        Me.TextBox68.Location = New System.Drawing.Point(799, 40)
        Me.TextBox68.Name = "TextBox68"
        Me.TextBox68.Size = New System.Drawing.Size(100, 20)
        Me.TextBox68.TabIndex = 17
        '
        'TextBox69
        '
        Me.TextBox69.Location = New System.Drawing.Point(998, 40)
        Me.TextBox69.Name = "TextBox69"
        Me.TextBox69.Size = New System.Drawing.Size(100, 20)
        Me.TextBox69.TabIndex = 19
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(476, 71)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(45, 17)
        Me.Label72.TabIndex = 27
        Me.Label72.Text = "No inic."
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(326, 71)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(38, 17)
        Me.Label71.TabIndex = 25
        Me.Label71.Text = "Total"
        '
        'TextBox74
        '
        Me.TextBox74.Location = New System.Drawing.Point(370, 71)
        Me.TextBox74.Name = "TextBox74"
        Me.TextBox74.Size = New System.Drawing.Size(100, 20)
        Me.TextBox74.TabIndex = 26
        '
        'TextBox75
        '
        Me.TextBox75.Location = New System.Drawing.Point(527, 71)
        Me.TextBox75.Name = "TextBox75"
        Me.TextBox75.Size = New System.Drawing.Size(100, 20)
        Me.TextBox75.TabIndex = 28
        '
        'TextBox76
        '
        Me.TextBox76.Location = New System.Drawing.Point(633, 71)
        Me.TextBox76.Name = "TextBox76"
        Me.TextBox76.Size = New System.Drawing.Size(100, 20)
        Me.TextBox76.TabIndex = 29
        '
        'TabPage12
        '
        Me.TabPage12.Controls.Add(Me.Label73)
        Me.TabPage12.Controls.Add(Me.DateTimePicker15)
        Me.TabPage12.Controls.Add(Me.Label74)
        Me.TabPage12.Controls.Add(Me.DateTimePicker16)
        Me.TabPage12.Controls.Add(Me.Panel25)
        Me.TabPage12.Controls.Add(Me.Panel27)
        Me.TabPage12.Controls.Add(Me.Button22)
        Me.TabPage12.Controls.Add(Me.Label75)
        Me.TabPage12.Controls.Add(Me.ComboBox4)
        Me.TabPage12.Controls.Add(Me.Button26)
        Me.TabPage12.Controls.Add(Me.CheckBox3)
        Me.TabPage12.Controls.Add(Me.Button27)
        Me.TabPage12.Controls.Add(Me.Button28)
        Me.TabPage12.Controls.Add(Me.Label97)
        Me.TabPage12.Controls.Add(Me.ComboBox5)
        Me.TabPage12.Controls.Add(Me.Button29)
        Me.TabPage12.Controls.Add(Me.Label77)
        Me.TabPage12.Controls.Add(Me.ComboBox17)
        Me.TabPage12.Controls.Add(Me.Label79)
        Me.TabPage12.Controls.Add(Me.TextBox78)
        Me.TabPage12.Controls.Add(Me.Button23)
        Me.TabPage12.Controls.Add(Me.Button25)
        Me.TabPage12.Controls.Add(Me.Label78)
        Me.TabPage12.Controls.Add(Me.Label80)
        Me.TabPage12.Controls.Add(Me.TextBox80)
        Me.TabPage12.Controls.Add(Me.Label81)
        Me.TabPage12.Controls.Add(Me.TextBox81)
        Me.TabPage12.Controls.Add(Me.Label82)
        Me.TabPage12.Controls.Add(Me.TextBox82)
        Me.TabPage12.Controls.Add(Me.Label83)
        Me.TabPage12.Controls.Add(Me.TextBox83)
        Me.TabPage12.Controls.Add(Me.Label84)
        Me.TabPage12.Controls.Add(Me.TextBox84)
        Me.TabPage12.Controls.Add(Me.TextBox79)
        Me.TabPage12.Controls.Add(Me.Label85)
        Me.TabPage12.Controls.Add(Me.TextBox85)
        Me.TabPage12.Controls.Add(Me.TextBox86)
        Me.TabPage12.Controls.Add(Me.TextBox87)
        Me.TabPage12.Controls.Add(Me.Label86)
        Me.TabPage12.Controls.Add(Me.Label87)
        Me.TabPage12.Controls.Add(Me.Label88)
        Me.TabPage12.Controls.Add(Me.TextBox88)
        Me.TabPage12.Controls.Add(Me.Label89)
        Me.TabPage12.Controls.Add(Me.TextBox89)
        Me.TabPage12.Controls.Add(Me.Label90)
        Me.TabPage12.Controls.Add(Me.TextBox90)
        Me.TabPage12.Controls.Add(Me.TextBox91)
        Me.TabPage12.Controls.Add(Me.DataGridView15)
        Me.TabPage12.Controls.Add(Me.DataGridView16)
        Me.TabPage12.Controls.Add(Me.DataGridView14)
        Me.TabPage12.Location = New System.Drawing.Point(4, 22)
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage12.Size = New System.Drawing.Size(1346, 734)
        Me.TabPage12.TabIndex = 11
        Me.TabPage12.Text = "Administración"
        Me.TabPage12.UseVisualStyleBackColor = True
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(8, 40)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(24, 17)
        Me.Label75.TabIndex = 7
        Me.Label75.Text = "OT"
        '
        'ComboBox4
        '
        Me.ComboBox4.Location = New System.Drawing.Point(38, 40)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(180, 21)
        Me.ComboBox4.TabIndex = 8
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(8, 8)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(45, 17)
        Me.Label73.TabIndex = 0
        Me.Label73.Text = "Desde"
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(165, 8)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(45, 17)
        Me.Label74.TabIndex = 2
        Me.Label74.Text = "Hasta"
        '
        'DateTimePicker15
        '
        Me.DateTimePicker15.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker15.Location = New System.Drawing.Point(59, 8)
        Me.DateTimePicker15.Name = "DateTimePicker15"
        Me.DateTimePicker15.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker15.TabIndex = 1
        '
        'DateTimePicker16
        '
        Me.DateTimePicker16.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker16.Location = New System.Drawing.Point(216, 8)
        Me.DateTimePicker16.Name = "DateTimePicker16"
        Me.DateTimePicker16.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker16.TabIndex = 3
        '
        'Button27
        '
        Me.Button27.Location = New System.Drawing.Point(482, 40)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(167, 25)
        Me.Button27.TabIndex = 11
        Me.Button27.Text = "Quitar administración"
        Me.Button27.UseVisualStyleBackColor = True
        '
        'Panel25
        '
        Me.Panel25.Controls.Add(Me.RadioButton55)
        Me.Panel25.Controls.Add(Me.RadioButton59)
        Me.Panel25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel25.Location = New System.Drawing.Point(322, 8)
        Me.Panel25.Name = "Panel25"
        Me.Panel25.Size = New System.Drawing.Size(335, 26)
        Me.Panel25.TabIndex = 4
        '
        'RadioButton55
        '
        Me.RadioButton55.AutoSize = True
        Me.RadioButton55.Location = New System.Drawing.Point(4, 5)
        Me.RadioButton55.Name = "RadioButton55"
        Me.RadioButton55.Size = New System.Drawing.Size(149, 17)
        Me.RadioButton55.TabIndex = 0
        Me.RadioButton55.TabStop = True
        Me.RadioButton55.Text = "Contrato Completo"
        Me.RadioButton55.Checked = True
        '
        'RadioButton59
        '
        Me.RadioButton59.AutoSize = True
        Me.RadioButton59.Location = New System.Drawing.Point(159, 5)
        Me.RadioButton59.Name = "RadioButton59"
        Me.RadioButton59.Size = New System.Drawing.Size(170, 17)
        Me.RadioButton59.TabIndex = 1
        Me.RadioButton59.TabStop = True
        Me.RadioButton59.Text = "Periodo Seleccionado"
        '
        'Panel27
        '
        Me.Panel27.Controls.Add(Me.RadioButton64)
        Me.Panel27.Controls.Add(Me.RadioButton60)
        Me.Panel27.Controls.Add(Me.RadioButton61)
        Me.Panel27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel27.Location = New System.Drawing.Point(663, 8)
        Me.Panel27.Name = "Panel27"
        Me.Panel27.Size = New System.Drawing.Size(336, 26)
        Me.Panel27.TabIndex = 5
        '
        'RadioButton64
        '
        Me.RadioButton64.AutoSize = True
        Me.RadioButton64.Location = New System.Drawing.Point(4, 5)
        Me.RadioButton64.Name = "RadioButton64"
        Me.RadioButton64.Size = New System.Drawing.Size(65, 17)
        Me.RadioButton64.TabIndex = 0
        Me.RadioButton64.TabStop = True
        Me.RadioButton64.Text = "Todas"
        Me.RadioButton64.Checked = True
        '
        'RadioButton60
        '
        Me.RadioButton60.AutoSize = True
        Me.RadioButton60.Location = New System.Drawing.Point(75, 5)
        Me.RadioButton60.Name = "RadioButton60"
        Me.RadioButton60.Size = New System.Drawing.Size(114, 17)
        Me.RadioButton60.TabIndex = 1
        Me.RadioButton60.TabStop = True
        Me.RadioButton60.Text = "Certificadas"
        '
        'RadioButton61
        '
        Me.RadioButton61.AutoSize = True
        Me.RadioButton61.Location = New System.Drawing.Point(195, 5)
        Me.RadioButton61.Name = "RadioButton61"
        Me.RadioButton61.Size = New System.Drawing.Size(135, 17)
        Me.RadioButton61.TabIndex = 2
        Me.RadioButton61.TabStop = True
        Me.RadioButton61.Text = "No Certificadas"
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(678, 71)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(110, 17)
        Me.Label78.TabIndex = 22
        Me.Label78.Text = "Todas N/E/Total"
        '
        'Button26
        '
        Me.Button26.Location = New System.Drawing.Point(224, 40)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(104, 25)
        Me.Button26.TabIndex = 9
        Me.Button26.Text = "Consultar OT"
        Me.Button26.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(334, 40)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(142, 17)
        Me.CheckBox3.TabIndex = 10
        Me.CheckBox3.Text = "Seleccionar todo"
        '
        'DataGridView16
        '
        Me.DataGridView16.AllowUserToAddRows = False
        Me.DataGridView16.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView16.Location = New System.Drawing.Point(676, 156)
        Me.DataGridView16.Name = "DataGridView16"
        Me.DataGridView16.Size = New System.Drawing.Size(662, 282)
        Me.DataGridView16.TabIndex = 48
        '
        'DataGridView15
        '
        Me.DataGridView15.AllowUserToAddRows = False
        Me.DataGridView15.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView15.Location = New System.Drawing.Point(8, 156)
        Me.DataGridView15.Name = "DataGridView15"
        Me.DataGridView15.Size = New System.Drawing.Size(662, 282)
        Me.DataGridView15.TabIndex = 47
        Me.DataGridView15.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView15.MultiSelect = True
        '
        'Button23
        '
        Me.Button23.Location = New System.Drawing.Point(486, 71)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(90, 25)
        Me.Button23.TabIndex = 20
        Me.Button23.Text = "Certificar"
        Me.Button23.UseVisualStyleBackColor = True
        '
        'Button25
        '
        Me.Button25.Location = New System.Drawing.Point(582, 71)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(90, 25)
        Me.Button25.TabIndex = 21
        Me.Button25.Text = "Actualizar"
        Me.Button25.UseVisualStyleBackColor = True
        '
        'DataGridView14
        '
        Me.DataGridView14.AllowUserToAddRows = False
        Me.DataGridView14.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView14.Location = New System.Drawing.Point(8, 444)
        Me.DataGridView14.Name = "DataGridView14"
        Me.DataGridView14.Size = New System.Drawing.Size(662, 282)
        Me.DataGridView14.TabIndex = 49
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(8, 71)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(108, 17)
        Me.Label77.TabIndex = 16
        Me.Label77.Text = "Línea contrato"
        '
        'ComboBox17
        '
        Me.ComboBox17.Location = New System.Drawing.Point(122, 71)
        Me.ComboBox17.Name = "ComboBox17"
        Me.ComboBox17.Size = New System.Drawing.Size(180, 21)
        Me.ComboBox17.TabIndex = 17
        '
        'TextBox79
        '
        Me.TextBox79.Location = New System.Drawing.Point(794, 71)
        Me.TextBox79.Name = "TextBox79"
        Me.TextBox79.Size = New System.Drawing.Size(100, 20)
        Me.TextBox79.TabIndex = 33
        '
        'TextBox78
        '
        Me.TextBox78.Location = New System.Drawing.Point(380, 71)
        Me.TextBox78.Name = "TextBox78"
        Me.TextBox78.Size = New System.Drawing.Size(100, 20)
        Me.TextBox78.TabIndex = 19
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(308, 71)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(66, 17)
        Me.Label79.TabIndex = 18
        Me.Label79.Text = "Observ."
        '
        'Button22
        '
        Me.Button22.Location = New System.Drawing.Point(1005, 8)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(188, 25)
        Me.Button22.TabIndex = 6
        Me.Button22.Text = "Consultar administración"
        Me.Button22.UseVisualStyleBackColor = True
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(186, 102)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(73, 17)
        Me.Label84.TabIndex = 31
        Me.Label84.Text = ""
        '
        'TextBox82
        '
        Me.TextBox82.Location = New System.Drawing.Point(372, 102)
        Me.TextBox82.Name = "TextBox82"
        Me.TextBox82.Size = New System.Drawing.Size(100, 20)
        Me.TextBox82.TabIndex = 28
        '
        'TextBox83
        '
        Me.TextBox83.Location = New System.Drawing.Point(266, 102)
        Me.TextBox83.Name = "TextBox83"
        Me.TextBox83.Size = New System.Drawing.Size(100, 20)
        Me.TextBox83.TabIndex = 30
        '
        'TextBox84
        '
        Me.TextBox84.Location = New System.Drawing.Point(160, 102)
        Me.TextBox84.Name = "TextBox84"
        Me.TextBox84.Size = New System.Drawing.Size(100, 20)
        Me.TextBox84.TabIndex = 32
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(8, 102)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(146, 17)
        Me.Label83.TabIndex = 29
        Me.Label83.Text = "Selección N/E/Total"
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(1043, 71)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(45, 17)
        Me.Label82.TabIndex = 27
        Me.Label82.Text = ""
        '
        'TextBox81
        '
        Me.TextBox81.Location = New System.Drawing.Point(1006, 71)
        Me.TextBox81.Name = "TextBox81"
        Me.TextBox81.Size = New System.Drawing.Size(100, 20)
        Me.TextBox81.TabIndex = 26
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(900, 71)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(31, 17)
        Me.Label81.TabIndex = 25
        Me.Label81.Text = ""
        '
        'TextBox80
        '
        Me.TextBox80.Location = New System.Drawing.Point(900, 71)
        Me.TextBox80.Name = "TextBox80"
        Me.TextBox80.Size = New System.Drawing.Size(100, 20)
        Me.TextBox80.TabIndex = 24
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(764, 71)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(24, 17)
        Me.Label80.TabIndex = 23
        Me.Label80.Text = ""
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Location = New System.Drawing.Point(477, 102)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(146, 17)
        Me.Label85.TabIndex = 34
        Me.Label85.Text = "OT N/E/Total"
        '
        'TextBox85
        '
        Me.TextBox85.Location = New System.Drawing.Point(372, 128)
        Me.TextBox85.Name = "TextBox85"
        Me.TextBox85.Size = New System.Drawing.Size(100, 20)
        Me.TextBox85.TabIndex = 35
        '
        'TextBox86
        '
        Me.TextBox86.Location = New System.Drawing.Point(266, 128)
        Me.TextBox86.Name = "TextBox86"
        Me.TextBox86.Size = New System.Drawing.Size(100, 20)
        Me.TextBox86.TabIndex = 36
        '
        'TextBox87
        '
        Me.TextBox87.Location = New System.Drawing.Point(160, 128)
        Me.TextBox87.Name = "TextBox87"
        Me.TextBox87.Size = New System.Drawing.Size(100, 20)
        Me.TextBox87.TabIndex = 37
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Location = New System.Drawing.Point(888, 102)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(20, 17)
        Me.Label86.TabIndex = 38
        Me.Label86.Text = ""
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Location = New System.Drawing.Point(914, 102)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(20, 17)
        Me.Label87.TabIndex = 39
        Me.Label87.Text = ""
        '
        'TextBox88
        '
        Me.TextBox88.Location = New System.Drawing.Point(842, 102)
        Me.TextBox88.Name = "TextBox88"
        Me.TextBox88.Size = New System.Drawing.Size(100, 20)
        Me.TextBox88.TabIndex = 41
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Location = New System.Drawing.Point(940, 102)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(24, 17)
        Me.Label88.TabIndex = 40
        Me.Label88.Text = ""
        '
        'TextBox89
        '
        Me.TextBox89.Location = New System.Drawing.Point(736, 102)
        Me.TextBox89.Name = "TextBox89"
        Me.TextBox89.Size = New System.Drawing.Size(100, 20)
        Me.TextBox89.TabIndex = 43
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Location = New System.Drawing.Point(1076, 102)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(31, 17)
        Me.Label89.TabIndex = 42
        Me.Label89.Text = ""
        '
        'TextBox90
        '
        Me.TextBox90.Location = New System.Drawing.Point(630, 102)
        Me.TextBox90.Name = "TextBox90"
        Me.TextBox90.Size = New System.Drawing.Size(100, 20)
        Me.TextBox90.TabIndex = 45
        '
        'TextBox91
        '
        Me.TextBox91.Location = New System.Drawing.Point(478, 128)
        Me.TextBox91.Name = "TextBox91"
        Me.TextBox91.Size = New System.Drawing.Size(100, 20)
        Me.TextBox91.TabIndex = 46
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.Location = New System.Drawing.Point(8, 128)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(146, 17)
        Me.Label90.TabIndex = 44
        Me.Label90.Text = "Selec. OT N/E/Total"
        '
        'TextBox92
        '
        Me.TextBox92.Location = New System.Drawing.Point(220, 129)
        Me.TextBox92.Name = "TextBox92"
        Me.TextBox92.Size = New System.Drawing.Size(100, 20)
        Me.TextBox92.TabIndex = 21
        '
        'TextBox77
        '
        Me.TextBox77.Location = New System.Drawing.Point(962, 129)
        Me.TextBox77.Name = "TextBox77"
        Me.TextBox77.Size = New System.Drawing.Size(100, 20)
        Me.TextBox77.TabIndex = 28
        '
        'Panel29
        '
        Me.Panel29.Controls.Add(Me.RadioButton66)
        Me.Panel29.Controls.Add(Me.RadioButton67)
        Me.Panel29.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel29.Location = New System.Drawing.Point(8, 71)
        Me.Panel29.Name = "Panel29"
        Me.Panel29.Size = New System.Drawing.Size(377, 26)
        Me.Panel29.TabIndex = 15
        '
        'RadioButton66
        '
        Me.RadioButton66.AutoSize = True
        Me.RadioButton66.Location = New System.Drawing.Point(4, 5)
        Me.RadioButton66.Name = "RadioButton66"
        Me.RadioButton66.Size = New System.Drawing.Size(177, 17)
        Me.RadioButton66.TabIndex = 0
        Me.RadioButton66.TabStop = True
        Me.RadioButton66.Text = "Totales certificación"
        '
        'RadioButton67
        '
        Me.RadioButton67.AutoSize = True
        Me.RadioButton67.Location = New System.Drawing.Point(187, 5)
        Me.RadioButton67.Name = "RadioButton67"
        Me.RadioButton67.Size = New System.Drawing.Size(184, 17)
        Me.RadioButton67.TabIndex = 1
        Me.RadioButton67.TabStop = True
        Me.RadioButton67.Text = "Totales administración"
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(191, 40)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(86, 17)
        Me.CheckBox4.TabIndex = 9
        Me.CheckBox4.Text = "Ver zona"
        '
        'TabPage13
        '
        Me.TabPage13.Controls.Add(Me.Label91)
        Me.TabPage13.Controls.Add(Me.DateTimePicker17)
        Me.TabPage13.Controls.Add(Me.Button24)
        Me.TabPage13.Controls.Add(Me.Label92)
        Me.TabPage13.Controls.Add(Me.TextBox98)
        Me.TabPage13.Controls.Add(Me.TextBox99)
        Me.TabPage13.Controls.Add(Me.TextBox100)
        Me.TabPage13.Controls.Add(Me.TextBox101)
        Me.TabPage13.Controls.Add(Me.TextBox102)
        Me.TabPage13.Controls.Add(Me.Label76)
        Me.TabPage13.Controls.Add(Me.TextBox103)
        Me.TabPage13.Controls.Add(Me.TextBox104)
        Me.TabPage13.Controls.Add(Me.Label96)
        Me.TabPage13.Controls.Add(Me.Label93)
        Me.TabPage13.Controls.Add(Me.TextBox94)
        Me.TabPage13.Controls.Add(Me.Label94)
        Me.TabPage13.Controls.Add(Me.TextBox95)
        Me.TabPage13.Controls.Add(Me.Label95)
        Me.TabPage13.Controls.Add(Me.TextBox96)
        Me.TabPage13.Controls.Add(Me.Label120)
        Me.TabPage13.Controls.Add(Me.TextBox282)
        Me.TabPage13.Controls.Add(Me.TextBox283)
        Me.TabPage13.Controls.Add(Me.TextBox284)
        Me.TabPage13.Controls.Add(Me.TextBox285)
        Me.TabPage13.Controls.Add(Me.Label121)
        Me.TabPage13.Controls.Add(Me.TextBox286)
        Me.TabPage13.Controls.Add(Me.TextBox287)
        Me.TabPage13.Controls.Add(Me.TextBox288)
        Me.TabPage13.Controls.Add(Me.TextBox289)
        Me.TabPage13.Controls.Add(Me.Label122)
        Me.TabPage13.Controls.Add(Me.TextBox290)
        Me.TabPage13.Controls.Add(Me.TextBox291)
        Me.TabPage13.Controls.Add(Me.TextBox292)
        Me.TabPage13.Controls.Add(Me.TextBox293)
        Me.TabPage13.Controls.Add(Me.Label123)
        Me.TabPage13.Controls.Add(Me.Label124)
        Me.TabPage13.Controls.Add(Me.Label125)
        Me.TabPage13.Controls.Add(Me.Label126)
        Me.TabPage13.Controls.Add(Me.DataGridView17)
        Me.TabPage13.Location = New System.Drawing.Point(4, 22)
        Me.TabPage13.Name = "TabPage13"
        Me.TabPage13.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage13.Size = New System.Drawing.Size(1346, 734)
        Me.TabPage13.TabIndex = 12
        Me.TabPage13.Text = "Horas Norlalor/Cybenor"
        Me.TabPage13.UseVisualStyleBackColor = True
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Location = New System.Drawing.Point(1198, 8)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(24, 17)
        Me.Label93.TabIndex = 13
        Me.Label93.Text = "Hr"
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Location = New System.Drawing.Point(8, 39)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(31, 17)
        Me.Label94.TabIndex = 15
        Me.Label94.Text = "Hcl"
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.Location = New System.Drawing.Point(151, 39)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(80, 17)
        Me.Label95.TabIndex = 17
        Me.Label95.Text = "Diferencia"
        '
        'TextBox94
        '
        Me.TextBox94.Location = New System.Drawing.Point(1228, 8)
        Me.TextBox94.Name = "TextBox94"
        Me.TextBox94.Size = New System.Drawing.Size(100, 20)
        Me.TextBox94.TabIndex = 14
        '
        'TextBox95
        '
        Me.TextBox95.Location = New System.Drawing.Point(45, 39)
        Me.TextBox95.Name = "TextBox95"
        Me.TextBox95.Size = New System.Drawing.Size(100, 20)
        Me.TextBox95.TabIndex = 16
        '
        'TextBox96
        '
        Me.TextBox96.Location = New System.Drawing.Point(237, 39)
        Me.TextBox96.Name = "TextBox96"
        Me.TextBox96.Size = New System.Drawing.Size(100, 20)
        Me.TextBox96.TabIndex = 18
        '
        'DataGridView17
        '
        Me.DataGridView17.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DataGridView17.AllowUserToAddRows = False
        Me.DataGridView17.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView17.Location = New System.Drawing.Point(8, 93)
        Me.DataGridView17.Name = "DataGridView17"
        Me.DataGridView17.Size = New System.Drawing.Size(1330, 633)
        Me.DataGridView17.TabIndex = 38
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Location = New System.Drawing.Point(8, 8)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(45, 17)
        Me.Label91.TabIndex = 0
        Me.Label91.Text = "Fecha"
        '
        'DateTimePicker17
        '
        Me.DateTimePicker17.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker17.Location = New System.Drawing.Point(59, 8)
        Me.DateTimePicker17.Name = "DateTimePicker17"
        Me.DateTimePicker17.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker17.TabIndex = 1
        '
        'TextBox97
        '
        Me.TextBox97.Location = New System.Drawing.Point(678, 8)
        Me.TextBox97.Name = "TextBox97"
        Me.TextBox97.Size = New System.Drawing.Size(100, 20)
        Me.TextBox97.TabIndex = 4
        '
        'TextBox93
        '
        Me.TextBox93.Location = New System.Drawing.Point(572, 8)
        Me.TextBox93.Name = "TextBox93"
        Me.TextBox93.Size = New System.Drawing.Size(100, 20)
        Me.TextBox93.TabIndex = 3
        '
        'Button24
        '
        Me.Button24.Location = New System.Drawing.Point(165, 8)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(83, 25)
        Me.Button24.TabIndex = 2
        Me.Button24.Text = "Consultar"
        Me.Button24.UseVisualStyleBackColor = True
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Location = New System.Drawing.Point(254, 8)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(66, 17)
        Me.Label92.TabIndex = 3
        Me.Label92.Text = "Norlalor"
        '
        'TextBox102
        '
        Me.TextBox102.Location = New System.Drawing.Point(921, 8)
        Me.TextBox102.Name = "TextBox102"
        Me.TextBox102.Size = New System.Drawing.Size(100, 20)
        Me.TextBox102.TabIndex = 8
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(750, 8)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(59, 17)
        Me.Label76.TabIndex = 9
        Me.Label76.Text = "Cybenor"
        '
        'TextBox101
        '
        Me.TextBox101.Location = New System.Drawing.Point(644, 8)
        Me.TextBox101.Name = "TextBox101"
        Me.TextBox101.Size = New System.Drawing.Size(100, 20)
        Me.TextBox101.TabIndex = 7
        '
        'TextBox100
        '
        Me.TextBox100.Location = New System.Drawing.Point(432, 8)
        Me.TextBox100.Name = "TextBox100"
        Me.TextBox100.Size = New System.Drawing.Size(100, 20)
        Me.TextBox100.TabIndex = 6
        '
        'TextBox99
        '
        Me.TextBox99.Location = New System.Drawing.Point(326, 8)
        Me.TextBox99.Name = "TextBox99"
        Me.TextBox99.Size = New System.Drawing.Size(100, 20)
        Me.TextBox99.TabIndex = 5
        '
        'TextBox98
        '
        Me.TextBox98.Location = New System.Drawing.Point(815, 8)
        Me.TextBox98.Name = "TextBox98"
        Me.TextBox98.Size = New System.Drawing.Size(100, 20)
        Me.TextBox98.TabIndex = 4
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.Location = New System.Drawing.Point(1027, 8)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(59, 17)
        Me.Label96.TabIndex = 12
        Me.Label96.Text = "Totales"
        '
        'TextBox103
        '
        Me.TextBox103.Location = New System.Drawing.Point(1092, 8)
        Me.TextBox103.Name = "TextBox103"
        Me.TextBox103.Size = New System.Drawing.Size(100, 20)
        Me.TextBox103.TabIndex = 10
        '
        'TextBox104
        '
        Me.TextBox104.Location = New System.Drawing.Point(538, 8)
        Me.TextBox104.Name = "TextBox104"
        Me.TextBox104.Size = New System.Drawing.Size(100, 20)
        Me.TextBox104.TabIndex = 11
        '
        'Button28
        '
        Me.Button28.Location = New System.Drawing.Point(655, 40)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(167, 25)
        Me.Button28.TabIndex = 12
        Me.Button28.Text = "Guardar observaciones"
        Me.Button28.UseVisualStyleBackColor = True
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Location = New System.Drawing.Point(283, 40)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(163, 17)
        Me.CheckBox5.TabIndex = 10
        Me.CheckBox5.Text = "Solo OT del periodo"
        '
        'Button29
        '
        Me.Button29.Location = New System.Drawing.Point(1107, 40)
        Me.Button29.Name = "Button29"
        Me.Button29.Size = New System.Drawing.Size(153, 25)
        Me.Button29.TabIndex = 15
        Me.Button29.Text = "Cambiar jefe equipo"
        Me.Button29.UseVisualStyleBackColor = True
        '
        'Label97
        '
        Me.Label97.AutoSize = True
        Me.Label97.Location = New System.Drawing.Point(828, 40)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(87, 17)
        Me.Label97.TabIndex = 13
        Me.Label97.Text = "Jefe equipo"
        '
        'ComboBox5
        '
        Me.ComboBox5.Location = New System.Drawing.Point(921, 40)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(180, 21)
        Me.ComboBox5.TabIndex = 14
        '
        'TextBox105
        '
        Me.TextBox105.Location = New System.Drawing.Point(114, 129)
        Me.TextBox105.Name = "TextBox105"
        Me.TextBox105.Size = New System.Drawing.Size(100, 20)
        Me.TextBox105.TabIndex = 20
        '
        'TabPage14
        '
        Me.TabPage14.Controls.Add(Me.Label98)
        Me.TabPage14.Controls.Add(Me.DateTimePicker18)
        Me.TabPage14.Controls.Add(Me.Button30)
        Me.TabPage14.Controls.Add(Me.Button31)
        Me.TabPage14.Controls.Add(Me.Button32)
        Me.TabPage14.Controls.Add(Me.Panel212)
        Me.TabPage14.Controls.Add(Me.Panel213)
        Me.TabPage14.Controls.Add(Me.Button33)
        Me.TabPage14.Controls.Add(Me.Button34)
        Me.TabPage14.Controls.Add(Me.Button36)
        Me.TabPage14.Controls.Add(Me.TextBox107)
        Me.TabPage14.Controls.Add(Me.TextBox109)
        Me.TabPage14.Controls.Add(Me.TextBox110)
        Me.TabPage14.Controls.Add(Me.TextBox111)
        Me.TabPage14.Controls.Add(Me.Panel30)
        Me.TabPage14.Controls.Add(Me.Panel31)
        Me.TabPage14.Controls.Add(Me.Panel32)
        Me.TabPage14.Controls.Add(Me.Panel33)
        Me.TabPage14.Controls.Add(Me.Panel34)
        Me.TabPage14.Controls.Add(Me.Panel35)
        Me.TabPage14.Controls.Add(Me.Panel36)
        Me.TabPage14.Controls.Add(Me.Panel37)
        Me.TabPage14.Controls.Add(Me.Panel38)
        Me.TabPage14.Controls.Add(Me.Panel39)
        Me.TabPage14.Controls.Add(Me.Panel40)
        Me.TabPage14.Controls.Add(Me.Panel41)
        Me.TabPage14.Controls.Add(Me.Panel42)
        Me.TabPage14.Controls.Add(Me.SplitContainer1)
        Me.TabPage14.Location = New System.Drawing.Point(4, 22)
        Me.TabPage14.Name = "TabPage14"
        Me.TabPage14.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage14.Size = New System.Drawing.Size(1346, 734)
        Me.TabPage14.TabIndex = 13
        Me.TabPage14.Text = "Partes de horas"
        Me.TabPage14.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.DataGridView18)
        Me.SplitContainer1.Panel2.Controls.Add(Me.DataGridView19)
        Me.SplitContainer1.Panel2.Controls.Add(Me.DataGridView20)
        Me.SplitContainer1.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer1.Location = New System.Drawing.Point(8, 115)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Size = New System.Drawing.Size(1330, 611)
        Me.SplitContainer1.SplitterDistance = 305
        Me.SplitContainer1.TabIndex = 27
        '
        'Panel39
        '
        Me.Panel39.Location = New System.Drawing.Point(356, 81)
        Me.Panel39.Name = "Panel39"
        Me.Panel39.Size = New System.Drawing.Size(110, 26)
        Me.Panel39.TabIndex = 23
        '
        'Panel36
        '
        Me.Panel36.Controls.Add(Me.TextBox106)
        Me.Panel36.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel36.Location = New System.Drawing.Point(432, 47)
        Me.Panel36.Name = "Panel36"
        Me.Panel36.Size = New System.Drawing.Size(110, 28)
        Me.Panel36.TabIndex = 20
        '
        'TextBox106
        '
        Me.TextBox106.Location = New System.Drawing.Point(4, 3)
        Me.TextBox106.Name = "TextBox106"
        Me.TextBox106.Size = New System.Drawing.Size(100, 20)
        Me.TextBox106.TabIndex = 0
        '
        'Panel40
        '
        Me.Panel40.Location = New System.Drawing.Point(472, 81)
        Me.Panel40.Name = "Panel40"
        Me.Panel40.Size = New System.Drawing.Size(110, 26)
        Me.Panel40.TabIndex = 24
        '
        'Panel41
        '
        Me.Panel41.Location = New System.Drawing.Point(588, 81)
        Me.Panel41.Name = "Panel41"
        Me.Panel41.Size = New System.Drawing.Size(110, 26)
        Me.Panel41.TabIndex = 25
        '
        'Panel33
        '
        Me.Panel33.Location = New System.Drawing.Point(1012, 47)
        Me.Panel33.Name = "Panel33"
        Me.Panel33.Size = New System.Drawing.Size(110, 26)
        Me.Panel33.TabIndex = 17
        '
        'Button32
        '
        Me.Button32.Location = New System.Drawing.Point(413, 8)
        Me.Button32.Name = "Button32"
        Me.Button32.Size = New System.Drawing.Size(153, 25)
        Me.Button32.TabIndex = 4
        Me.Button32.Text = "Horas por subasunto"
        Me.Button32.UseVisualStyleBackColor = True
        '
        'Panel34
        '
        Me.Panel34.Location = New System.Drawing.Point(1128, 47)
        Me.Panel34.Name = "Panel34"
        Me.Panel34.Size = New System.Drawing.Size(110, 26)
        Me.Panel34.TabIndex = 18
        '
        'Panel35
        '
        Me.Panel35.Location = New System.Drawing.Point(8, 81)
        Me.Panel35.Name = "Panel35"
        Me.Panel35.Size = New System.Drawing.Size(110, 26)
        Me.Panel35.TabIndex = 19
        '
        'Panel32
        '
        Me.Panel32.Location = New System.Drawing.Point(896, 47)
        Me.Panel32.Name = "Panel32"
        Me.Panel32.Size = New System.Drawing.Size(110, 26)
        Me.Panel32.TabIndex = 16
        '
        'Panel31
        '
        Me.Panel31.Location = New System.Drawing.Point(780, 47)
        Me.Panel31.Name = "Panel31"
        Me.Panel31.Size = New System.Drawing.Size(110, 26)
        Me.Panel31.TabIndex = 15
        '
        'Button36
        '
        Me.Button36.Location = New System.Drawing.Point(1217, 8)
        Me.Button36.Name = "Button36"
        Me.Button36.Size = New System.Drawing.Size(76, 25)
        Me.Button36.TabIndex = 9
        Me.Button36.Text = "Imprimir"
        Me.Button36.UseVisualStyleBackColor = True
        '
        'Panel30
        '
        Me.Panel30.Location = New System.Drawing.Point(664, 47)
        Me.Panel30.Name = "Panel30"
        Me.Panel30.Size = New System.Drawing.Size(110, 26)
        Me.Panel30.TabIndex = 14
        '
        'DataGridView18
        '
        Me.DataGridView18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView18.AllowUserToAddRows = False
        Me.DataGridView18.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView18.Name = "DataGridView18"
        Me.DataGridView18.TabIndex = 0
        '
        'Panel42
        '
        Me.Panel42.Controls.Add(Me.TextBox108)
        Me.Panel42.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel42.Location = New System.Drawing.Point(548, 47)
        Me.Panel42.Name = "Panel42"
        Me.Panel42.Size = New System.Drawing.Size(110, 28)
        Me.Panel42.TabIndex = 26
        '
        'TextBox108
        '
        Me.TextBox108.Location = New System.Drawing.Point(4, 3)
        Me.TextBox108.Name = "TextBox108"
        Me.TextBox108.Size = New System.Drawing.Size(100, 20)
        Me.TextBox108.TabIndex = 0
        '
        'DataGridView19
        '
        Me.DataGridView19.AllowUserToAddRows = False
        Me.DataGridView19.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView19.Location = New System.Drawing.Point(8, 8)
        Me.DataGridView19.Name = "DataGridView19"
        Me.DataGridView19.Size = New System.Drawing.Size(654, 286)
        Me.DataGridView19.TabIndex = 0
        Me.DataGridView19.Visible = False
        '
        'Button30
        '
        Me.Button30.Location = New System.Drawing.Point(151, 8)
        Me.Button30.Name = "Button30"
        Me.Button30.Size = New System.Drawing.Size(146, 25)
        Me.Button30.TabIndex = 2
        Me.Button30.Text = "Horas por empleado"
        Me.Button30.UseVisualStyleBackColor = True
        '
        'Button31
        '
        Me.Button31.Location = New System.Drawing.Point(303, 8)
        Me.Button31.Name = "Button31"
        Me.Button31.Size = New System.Drawing.Size(104, 25)
        Me.Button31.TabIndex = 3
        Me.Button31.Text = "Horas por OT"
        Me.Button31.UseVisualStyleBackColor = True
        '
        'Panel37
        '
        Me.Panel37.Location = New System.Drawing.Point(124, 81)
        Me.Panel37.Name = "Panel37"
        Me.Panel37.Size = New System.Drawing.Size(110, 26)
        Me.Panel37.TabIndex = 21
        '
        'DateTimePicker18
        '
        Me.DateTimePicker18.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker18.Location = New System.Drawing.Point(45, 8)
        Me.DateTimePicker18.Name = "DateTimePicker18"
        Me.DateTimePicker18.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker18.TabIndex = 1
        '
        'Panel38
        '
        Me.Panel38.Location = New System.Drawing.Point(240, 81)
        Me.Panel38.Name = "Panel38"
        Me.Panel38.Size = New System.Drawing.Size(110, 26)
        Me.Panel38.TabIndex = 22
        '
        'Button33
        '
        Me.Button33.Location = New System.Drawing.Point(1011, 8)
        Me.Button33.Name = "Button33"
        Me.Button33.Size = New System.Drawing.Size(118, 25)
        Me.Button33.TabIndex = 7
        Me.Button33.Text = "Cerrar detalle"
        Me.Button33.UseVisualStyleBackColor = True
        '
        'DataGridView20
        '
        Me.DataGridView20.AllowUserToAddRows = False
        Me.DataGridView20.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView20.Location = New System.Drawing.Point(668, 8)
        Me.DataGridView20.Name = "DataGridView20"
        Me.DataGridView20.Size = New System.Drawing.Size(654, 286)
        Me.DataGridView20.TabIndex = 1
        Me.DataGridView20.Visible = False
        '
        'TextBox107
        '
        Me.TextBox107.Location = New System.Drawing.Point(8, 47)
        Me.TextBox107.Name = "TextBox107"
        Me.TextBox107.Size = New System.Drawing.Size(100, 20)
        Me.TextBox107.TabIndex = 10
        '
        'TextBox110
        '
        Me.TextBox110.Location = New System.Drawing.Point(220, 47)
        Me.TextBox110.Name = "TextBox110"
        Me.TextBox110.Size = New System.Drawing.Size(100, 20)
        Me.TextBox110.TabIndex = 12
        '
        'TextBox109
        '
        Me.TextBox109.Location = New System.Drawing.Point(114, 47)
        Me.TextBox109.Name = "TextBox109"
        Me.TextBox109.Size = New System.Drawing.Size(100, 20)
        Me.TextBox109.TabIndex = 11
        '
        'TextBox111
        '
        Me.TextBox111.Location = New System.Drawing.Point(326, 47)
        Me.TextBox111.Name = "TextBox111"
        Me.TextBox111.Size = New System.Drawing.Size(100, 20)
        Me.TextBox111.TabIndex = 13
        '
        'Button34
        '
        Me.Button34.Location = New System.Drawing.Point(1135, 8)
        Me.Button34.Name = "Button34"
        Me.Button34.Size = New System.Drawing.Size(76, 25)
        Me.Button34.TabIndex = 8
        Me.Button34.Text = "Exportar"
        Me.Button34.UseVisualStyleBackColor = True
        '
        'TabPage15
        '
        Me.TabPage15.Controls.Add(Me.Label102)
        Me.TabPage15.Controls.Add(Me.DateTimePicker19)
        Me.TabPage15.Controls.Add(Me.CheckBox7)
        Me.TabPage15.Controls.Add(Me.DateTimePicker20)
        Me.TabPage15.Controls.Add(Me.CheckBox6)
        Me.TabPage15.Controls.Add(Me.Button35)
        Me.TabPage15.Controls.Add(Me.ComboBox6)
        Me.TabPage15.Controls.Add(Me.Button37)
        Me.TabPage15.Controls.Add(Me.Label99)
        Me.TabPage15.Controls.Add(Me.Label100)
        Me.TabPage15.Controls.Add(Me.TextBox193)
        Me.TabPage15.Controls.Add(Me.Panel126)
        Me.TabPage15.Controls.Add(Me.Panel138)
        Me.TabPage15.Controls.Add(Me.Panel142)
        Me.TabPage15.Controls.Add(Me.Panel133)
        Me.TabPage15.Controls.Add(Me.Panel136)
        Me.TabPage15.Controls.Add(Me.Panel139)
        Me.TabPage15.Controls.Add(Me.Panel140)
        Me.TabPage15.Controls.Add(Me.Panel141)
        Me.TabPage15.Controls.Add(Me.Panel143)
        Me.TabPage15.Controls.Add(Me.Panel144)
        Me.TabPage15.Controls.Add(Me.Panel145)
        Me.TabPage15.Controls.Add(Me.Panel106)
        Me.TabPage15.Controls.Add(Me.Panel107)
        Me.TabPage15.Controls.Add(Me.Panel108)
        Me.TabPage15.Controls.Add(Me.Panel121)
        Me.TabPage15.Controls.Add(Me.Panel127)
        Me.TabPage15.Controls.Add(Me.Panel128)
        Me.TabPage15.Controls.Add(Me.Panel129)
        Me.TabPage15.Controls.Add(Me.Panel130)
        Me.TabPage15.Controls.Add(Me.Panel131)
        Me.TabPage15.Controls.Add(Me.Panel132)
        Me.TabPage15.Controls.Add(Me.Panel134)
        Me.TabPage15.Controls.Add(Me.Panel135)
        Me.TabPage15.Controls.Add(Me.Panel137)
        Me.TabPage15.Controls.Add(Me.Panel105)
        Me.TabPage15.Controls.Add(Me.Panel122)
        Me.TabPage15.Controls.Add(Me.Panel123)
        Me.TabPage15.Controls.Add(Me.Panel124)
        Me.TabPage15.Controls.Add(Me.Panel125)
        Me.TabPage15.Controls.Add(Me.Panel109)
        Me.TabPage15.Controls.Add(Me.Panel110)
        Me.TabPage15.Controls.Add(Me.Panel111)
        Me.TabPage15.Controls.Add(Me.Panel112)
        Me.TabPage15.Controls.Add(Me.Panel113)
        Me.TabPage15.Controls.Add(Me.Panel114)
        Me.TabPage15.Controls.Add(Me.Panel115)
        Me.TabPage15.Controls.Add(Me.Panel117)
        Me.TabPage15.Controls.Add(Me.Panel118)
        Me.TabPage15.Controls.Add(Me.Panel89)
        Me.TabPage15.Controls.Add(Me.Panel102)
        Me.TabPage15.Controls.Add(Me.Panel103)
        Me.TabPage15.Controls.Add(Me.Panel104)
        Me.TabPage15.Controls.Add(Me.Panel99)
        Me.TabPage15.Controls.Add(Me.Panel96)
        Me.TabPage15.Controls.Add(Me.Panel100)
        Me.TabPage15.Controls.Add(Me.Panel93)
        Me.TabPage15.Controls.Add(Me.Panel101)
        Me.TabPage15.Controls.Add(Me.Panel97)
        Me.TabPage15.Controls.Add(Me.Panel90)
        Me.TabPage15.Controls.Add(Me.Panel98)
        Me.TabPage15.Controls.Add(Me.Panel94)
        Me.TabPage15.Controls.Add(Me.Panel91)
        Me.TabPage15.Controls.Add(Me.Panel95)
        Me.TabPage15.Controls.Add(Me.Panel92)
        Me.TabPage15.Controls.Add(Me.Panel43)
        Me.TabPage15.Controls.Add(Me.Panel149)
        Me.TabPage15.Controls.Add(Me.Panel146)
        Me.TabPage15.Controls.Add(Me.Panel80)
        Me.TabPage15.Controls.Add(Me.Panel147)
        Me.TabPage15.Controls.Add(Me.Panel81)
        Me.TabPage15.Controls.Add(Me.Panel148)
        Me.TabPage15.Controls.Add(Me.Panel82)
        Me.TabPage15.Controls.Add(Me.Panel83)
        Me.TabPage15.Controls.Add(Me.Panel84)
        Me.TabPage15.Controls.Add(Me.Panel85)
        Me.TabPage15.Controls.Add(Me.Panel86)
        Me.TabPage15.Controls.Add(Me.Panel87)
        Me.TabPage15.Controls.Add(Me.Panel88)
        Me.TabPage15.Controls.Add(Me.Panel71)
        Me.TabPage15.Controls.Add(Me.Panel72)
        Me.TabPage15.Controls.Add(Me.Panel73)
        Me.TabPage15.Controls.Add(Me.Panel74)
        Me.TabPage15.Controls.Add(Me.Panel75)
        Me.TabPage15.Controls.Add(Me.Panel76)
        Me.TabPage15.Controls.Add(Me.Panel77)
        Me.TabPage15.Controls.Add(Me.Panel78)
        Me.TabPage15.Controls.Add(Me.Panel79)
        Me.TabPage15.Controls.Add(Me.Panel62)
        Me.TabPage15.Controls.Add(Me.Panel63)
        Me.TabPage15.Controls.Add(Me.Panel64)
        Me.TabPage15.Controls.Add(Me.Panel65)
        Me.TabPage15.Controls.Add(Me.Panel66)
        Me.TabPage15.Controls.Add(Me.Panel67)
        Me.TabPage15.Controls.Add(Me.Panel68)
        Me.TabPage15.Controls.Add(Me.Panel69)
        Me.TabPage15.Controls.Add(Me.Panel70)
        Me.TabPage15.Controls.Add(Me.Panel53)
        Me.TabPage15.Controls.Add(Me.Panel50)
        Me.TabPage15.Controls.Add(Me.Panel54)
        Me.TabPage15.Controls.Add(Me.Panel51)
        Me.TabPage15.Controls.Add(Me.Panel55)
        Me.TabPage15.Controls.Add(Me.Panel52)
        Me.TabPage15.Controls.Add(Me.Panel56)
        Me.TabPage15.Controls.Add(Me.Panel47)
        Me.TabPage15.Controls.Add(Me.Panel57)
        Me.TabPage15.Controls.Add(Me.Panel46)
        Me.TabPage15.Controls.Add(Me.Panel58)
        Me.TabPage15.Controls.Add(Me.Panel48)
        Me.TabPage15.Controls.Add(Me.Panel59)
        Me.TabPage15.Controls.Add(Me.Panel45)
        Me.TabPage15.Controls.Add(Me.Panel60)
        Me.TabPage15.Controls.Add(Me.Panel49)
        Me.TabPage15.Controls.Add(Me.Panel61)
        Me.TabPage15.Controls.Add(Me.Panel44)
        Me.TabPage15.Controls.Add(Me.Panel150)
        Me.TabPage15.Controls.Add(Me.Panel151)
        Me.TabPage15.Controls.Add(Me.Panel152)
        Me.TabPage15.Controls.Add(Me.Panel153)
        Me.TabPage15.Controls.Add(Me.TextBox186)
        Me.TabPage15.Controls.Add(Me.TextBox185)
        Me.TabPage15.Controls.Add(Me.TextBox137)
        Me.TabPage15.Controls.Add(Me.TextBox136)
        Me.TabPage15.Controls.Add(Me.TextBox135)
        Me.TabPage15.Controls.Add(Me.TextBox134)
        Me.TabPage15.Controls.Add(Me.TextBox133)
        Me.TabPage15.Controls.Add(Me.TextBox129)
        Me.TabPage15.Controls.Add(Me.TextBox128)
        Me.TabPage15.Controls.Add(Me.TextBox127)
        Me.TabPage15.Controls.Add(Me.TextBox126)
        Me.TabPage15.Controls.Add(Me.TextBox120)
        Me.TabPage15.Controls.Add(Me.TextBox125)
        Me.TabPage15.Controls.Add(Me.TextBox119)
        Me.TabPage15.Controls.Add(Me.TextBox124)
        Me.TabPage15.Controls.Add(Me.TextBox118)
        Me.TabPage15.Controls.Add(Me.TextBox191)
        Me.TabPage15.Controls.Add(Me.TextBox192)
        Me.TabPage15.Controls.Add(Me.TextBox188)
        Me.TabPage15.Controls.Add(Me.TextBox190)
        Me.TabPage15.Controls.Add(Me.TextBox187)
        Me.TabPage15.Controls.Add(Me.TextBox189)
        Me.TabPage15.Controls.Add(Me.Panel116)
        Me.TabPage15.Controls.Add(Me.Panel119)
        Me.TabPage15.Controls.Add(Me.Panel120)
        Me.TabPage15.Controls.Add(Me.TextBox198)
        Me.TabPage15.Controls.Add(Me.TextBox197)
        Me.TabPage15.Controls.Add(Me.TextBox196)
        Me.TabPage15.Controls.Add(Me.TextBox195)
        Me.TabPage15.Controls.Add(Me.TextBox194)
        Me.TabPage15.Controls.Add(Me.TextBox209)
        Me.TabPage15.Controls.Add(Me.TextBox212)
        Me.TabPage15.Controls.Add(Me.TextBox215)
        Me.TabPage15.Controls.Add(Me.TextBox208)
        Me.TabPage15.Controls.Add(Me.TextBox211)
        Me.TabPage15.Controls.Add(Me.TextBox207)
        Me.TabPage15.Controls.Add(Me.TextBox214)
        Me.TabPage15.Controls.Add(Me.TextBox210)
        Me.TabPage15.Controls.Add(Me.TextBox213)
        Me.TabPage15.Controls.Add(Me.TextBox206)
        Me.TabPage15.Controls.Add(Me.TextBox202)
        Me.TabPage15.Controls.Add(Me.TextBox203)
        Me.TabPage15.Controls.Add(Me.TextBox204)
        Me.TabPage15.Controls.Add(Me.TextBox199)
        Me.TabPage15.Controls.Add(Me.TextBox205)
        Me.TabPage15.Controls.Add(Me.TextBox200)
        Me.TabPage15.Controls.Add(Me.TextBox201)
        Me.TabPage15.Controls.Add(Me.Panel154)
        Me.TabPage15.Controls.Add(Me.Panel155)
        Me.TabPage15.Controls.Add(Me.Panel156)
        Me.TabPage15.Controls.Add(Me.Panel157)
        Me.TabPage15.Controls.Add(Me.Panel158)
        Me.TabPage15.Controls.Add(Me.Panel159)
        Me.TabPage15.Controls.Add(Me.Panel160)
        Me.TabPage15.Controls.Add(Me.Panel161)
        Me.TabPage15.Controls.Add(Me.Panel162)
        Me.TabPage15.Controls.Add(Me.Panel163)
        Me.TabPage15.Controls.Add(Me.Panel164)
        Me.TabPage15.Controls.Add(Me.Panel165)
        Me.TabPage15.Controls.Add(Me.Panel166)
        Me.TabPage15.Controls.Add(Me.Panel167)
        Me.TabPage15.Controls.Add(Me.Panel168)
        Me.TabPage15.Controls.Add(Me.Panel169)
        Me.TabPage15.Controls.Add(Me.Panel170)
        Me.TabPage15.Controls.Add(Me.Panel171)
        Me.TabPage15.Controls.Add(Me.Panel172)
        Me.TabPage15.Controls.Add(Me.Panel173)
        Me.TabPage15.Controls.Add(Me.Panel174)
        Me.TabPage15.Controls.Add(Me.Panel175)
        Me.TabPage15.Controls.Add(Me.Panel176)
        Me.TabPage15.Controls.Add(Me.Panel177)
        Me.TabPage15.Controls.Add(Me.Panel178)
        Me.TabPage15.Controls.Add(Me.Panel179)
        Me.TabPage15.Controls.Add(Me.Panel180)
        Me.TabPage15.Controls.Add(Me.Panel181)
        Me.TabPage15.Controls.Add(Me.Panel182)
        Me.TabPage15.Controls.Add(Me.Panel183)
        Me.TabPage15.Controls.Add(Me.Panel184)
        Me.TabPage15.Controls.Add(Me.Panel185)
        Me.TabPage15.Controls.Add(Me.Panel186)
        Me.TabPage15.Controls.Add(Me.Panel187)
        Me.TabPage15.Controls.Add(Me.Panel188)
        Me.TabPage15.Controls.Add(Me.Panel189)
        Me.TabPage15.Controls.Add(Me.Panel190)
        Me.TabPage15.Controls.Add(Me.Panel191)
        Me.TabPage15.Controls.Add(Me.Panel192)
        Me.TabPage15.Controls.Add(Me.Panel193)
        Me.TabPage15.Controls.Add(Me.TextBox255)
        Me.TabPage15.Controls.Add(Me.Panel194)
        Me.TabPage15.Controls.Add(Me.Panel195)
        Me.TabPage15.Controls.Add(Me.Panel196)
        Me.TabPage15.AutoScroll = True
        Me.TabPage15.Location = New System.Drawing.Point(4, 22)
        Me.TabPage15.Name = "TabPage15"
        Me.TabPage15.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage15.Size = New System.Drawing.Size(1346, 734)
        Me.TabPage15.TabIndex = 14
        Me.TabPage15.Text = "Informe JR"
        Me.TabPage15.UseVisualStyleBackColor = True
        '
        'Button37
        '
        Me.Button37.Location = New System.Drawing.Point(751, 8)
        Me.Button37.Name = "Button37"
        Me.Button37.Size = New System.Drawing.Size(90, 25)
        Me.Button37.TabIndex = 7
        Me.Button37.Text = "Actualizar"
        Me.Button37.UseVisualStyleBackColor = True
        '
        'ComboBox6
        '
        Me.ComboBox6.Location = New System.Drawing.Point(565, 8)
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.Size = New System.Drawing.Size(180, 21)
        Me.ComboBox6.TabIndex = 6
        '
        'Label102
        '
        Me.Label102.AutoSize = True
        Me.Label102.Location = New System.Drawing.Point(8, 8)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(45, 17)
        Me.Label102.TabIndex = 0
        Me.Label102.Text = "Fecha"
        '
        'Button35
        '
        Me.Button35.Location = New System.Drawing.Point(434, 8)
        Me.Button35.Name = "Button35"
        Me.Button35.Size = New System.Drawing.Size(125, 25)
        Me.Button35.TabIndex = 5
        Me.Button35.Text = "Generar informe"
        Me.Button35.UseVisualStyleBackColor = True
        '
        'Label98
        '
        Me.Label98.AutoSize = True
        Me.Label98.Location = New System.Drawing.Point(8, 8)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(31, 17)
        Me.Label98.TabIndex = 0
        Me.Label98.Text = "Mes"
        '
        'DateTimePicker19
        '
        Me.DateTimePicker19.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker19.Location = New System.Drawing.Point(59, 8)
        Me.DateTimePicker19.Name = "DateTimePicker19"
        Me.DateTimePicker19.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker19.TabIndex = 1
        '
        'Panel126
        '
        Me.Panel126.Location = New System.Drawing.Point(1042, 442)
        Me.Panel126.Name = "Panel126"
        Me.Panel126.Size = New System.Drawing.Size(110, 26)
        Me.Panel126.TabIndex = 11
        '
        'Panel138
        '
        Me.Panel138.Controls.Add(Me.TextBox183)
        Me.Panel138.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel138.Location = New System.Drawing.Point(1132, 8)
        Me.Panel138.Name = "Panel138"
        Me.Panel138.Size = New System.Drawing.Size(110, 28)
        Me.Panel138.TabIndex = 12
        '
        'TextBox183
        '
        Me.TextBox183.Location = New System.Drawing.Point(4, 3)
        Me.TextBox183.Name = "TextBox183"
        Me.TextBox183.Size = New System.Drawing.Size(100, 20)
        Me.TextBox183.TabIndex = 0
        '
        'Panel142
        '
        Me.Panel142.Location = New System.Drawing.Point(1158, 442)
        Me.Panel142.Name = "Panel142"
        Me.Panel142.Size = New System.Drawing.Size(110, 26)
        Me.Panel142.TabIndex = 13
        '
        'Panel133
        '
        Me.Panel133.Controls.Add(Me.TextBox180)
        Me.Panel133.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel133.Location = New System.Drawing.Point(8, 42)
        Me.Panel133.Name = "Panel133"
        Me.Panel133.Size = New System.Drawing.Size(110, 28)
        Me.Panel133.TabIndex = 14
        '
        'TextBox180
        '
        Me.TextBox180.Location = New System.Drawing.Point(4, 3)
        Me.TextBox180.Name = "TextBox180"
        Me.TextBox180.Size = New System.Drawing.Size(100, 20)
        Me.TextBox180.TabIndex = 0
        '
        'Panel136
        '
        Me.Panel136.Location = New System.Drawing.Point(8, 476)
        Me.Panel136.Name = "Panel136"
        Me.Panel136.Size = New System.Drawing.Size(110, 26)
        Me.Panel136.TabIndex = 15
        '
        'Panel139
        '
        Me.Panel139.Controls.Add(Me.TextBox181)
        Me.Panel139.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel139.Location = New System.Drawing.Point(124, 42)
        Me.Panel139.Name = "Panel139"
        Me.Panel139.Size = New System.Drawing.Size(110, 28)
        Me.Panel139.TabIndex = 16
        '
        'TextBox181
        '
        Me.TextBox181.Location = New System.Drawing.Point(4, 3)
        Me.TextBox181.Name = "TextBox181"
        Me.TextBox181.Size = New System.Drawing.Size(100, 20)
        Me.TextBox181.TabIndex = 0
        '
        'Panel140
        '
        Me.Panel140.Location = New System.Drawing.Point(124, 476)
        Me.Panel140.Name = "Panel140"
        Me.Panel140.Size = New System.Drawing.Size(110, 26)
        Me.Panel140.TabIndex = 17
        '
        'Panel141
        '
        Me.Panel141.Controls.Add(Me.TextBox182)
        Me.Panel141.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel141.Location = New System.Drawing.Point(240, 42)
        Me.Panel141.Name = "Panel141"
        Me.Panel141.Size = New System.Drawing.Size(110, 28)
        Me.Panel141.TabIndex = 18
        '
        'TextBox182
        '
        Me.TextBox182.Location = New System.Drawing.Point(4, 3)
        Me.TextBox182.Name = "TextBox182"
        Me.TextBox182.Size = New System.Drawing.Size(100, 20)
        Me.TextBox182.TabIndex = 0
        '
        'Panel143
        '
        Me.Panel143.Controls.Add(Me.TextBox184)
        Me.Panel143.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel143.Location = New System.Drawing.Point(356, 42)
        Me.Panel143.Name = "Panel143"
        Me.Panel143.Size = New System.Drawing.Size(110, 28)
        Me.Panel143.TabIndex = 19
        '
        'TextBox184
        '
        Me.TextBox184.Location = New System.Drawing.Point(4, 3)
        Me.TextBox184.Name = "TextBox184"
        Me.TextBox184.Size = New System.Drawing.Size(100, 20)
        Me.TextBox184.TabIndex = 0
        '
        'Panel144
        '
        Me.Panel144.Location = New System.Drawing.Point(240, 476)
        Me.Panel144.Name = "Panel144"
        Me.Panel144.Size = New System.Drawing.Size(110, 26)
        Me.Panel144.TabIndex = 20
        '
        'Panel145
        '
        Me.Panel145.Location = New System.Drawing.Point(356, 476)
        Me.Panel145.Name = "Panel145"
        Me.Panel145.Size = New System.Drawing.Size(110, 26)
        Me.Panel145.TabIndex = 21
        '
        'Panel106
        '
        Me.Panel106.Location = New System.Drawing.Point(472, 476)
        Me.Panel106.Name = "Panel106"
        Me.Panel106.Size = New System.Drawing.Size(110, 26)
        Me.Panel106.TabIndex = 22
        '
        'Panel107
        '
        Me.Panel107.Controls.Add(Me.TextBox169)
        Me.Panel107.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel107.Location = New System.Drawing.Point(472, 42)
        Me.Panel107.Name = "Panel107"
        Me.Panel107.Size = New System.Drawing.Size(110, 28)
        Me.Panel107.TabIndex = 23
        '
        'TextBox169
        '
        Me.TextBox169.Location = New System.Drawing.Point(4, 3)
        Me.TextBox169.Name = "TextBox169"
        Me.TextBox169.Size = New System.Drawing.Size(100, 20)
        Me.TextBox169.TabIndex = 0
        '
        'Panel108
        '
        Me.Panel108.Location = New System.Drawing.Point(588, 476)
        Me.Panel108.Name = "Panel108"
        Me.Panel108.Size = New System.Drawing.Size(110, 26)
        Me.Panel108.TabIndex = 24
        '
        'Panel121
        '
        Me.Panel121.Location = New System.Drawing.Point(704, 476)
        Me.Panel121.Name = "Panel121"
        Me.Panel121.Size = New System.Drawing.Size(110, 26)
        Me.Panel121.TabIndex = 25
        '
        'Panel127
        '
        Me.Panel127.Controls.Add(Me.TextBox172)
        Me.Panel127.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel127.Location = New System.Drawing.Point(588, 42)
        Me.Panel127.Name = "Panel127"
        Me.Panel127.Size = New System.Drawing.Size(110, 28)
        Me.Panel127.TabIndex = 26
        '
        'TextBox172
        '
        Me.TextBox172.Location = New System.Drawing.Point(4, 3)
        Me.TextBox172.Name = "TextBox172"
        Me.TextBox172.Size = New System.Drawing.Size(100, 20)
        Me.TextBox172.TabIndex = 0
        '
        'Panel128
        '
        Me.Panel128.Location = New System.Drawing.Point(820, 476)
        Me.Panel128.Name = "Panel128"
        Me.Panel128.Size = New System.Drawing.Size(110, 26)
        Me.Panel128.TabIndex = 27
        '
        'Panel129
        '
        Me.Panel129.Controls.Add(Me.TextBox177)
        Me.Panel129.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel129.Location = New System.Drawing.Point(704, 42)
        Me.Panel129.Name = "Panel129"
        Me.Panel129.Size = New System.Drawing.Size(110, 28)
        Me.Panel129.TabIndex = 28
        '
        'TextBox177
        '
        Me.TextBox177.Location = New System.Drawing.Point(4, 3)
        Me.TextBox177.Name = "TextBox177"
        Me.TextBox177.Size = New System.Drawing.Size(100, 20)
        Me.TextBox177.TabIndex = 0
        '
        'Panel130
        '
        Me.Panel130.Location = New System.Drawing.Point(936, 476)
        Me.Panel130.Name = "Panel130"
        Me.Panel130.Size = New System.Drawing.Size(110, 26)
        Me.Panel130.TabIndex = 29
        '
        'Panel131
        '
        Me.Panel131.Location = New System.Drawing.Point(1052, 476)
        Me.Panel131.Name = "Panel131"
        Me.Panel131.Size = New System.Drawing.Size(110, 26)
        Me.Panel131.TabIndex = 30
        '
        'Panel132
        '
        Me.Panel132.Location = New System.Drawing.Point(1168, 476)
        Me.Panel132.Name = "Panel132"
        Me.Panel132.Size = New System.Drawing.Size(110, 26)
        Me.Panel132.TabIndex = 31
        '
        'Panel134
        '
        Me.Panel134.Controls.Add(Me.TextBox178)
        Me.Panel134.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel134.Location = New System.Drawing.Point(820, 42)
        Me.Panel134.Name = "Panel134"
        Me.Panel134.Size = New System.Drawing.Size(110, 28)
        Me.Panel134.TabIndex = 32
        '
        'TextBox178
        '
        Me.TextBox178.Location = New System.Drawing.Point(4, 3)
        Me.TextBox178.Name = "TextBox178"
        Me.TextBox178.Size = New System.Drawing.Size(100, 20)
        Me.TextBox178.TabIndex = 0
        '
        'Panel135
        '
        Me.Panel135.Location = New System.Drawing.Point(8, 508)
        Me.Panel135.Name = "Panel135"
        Me.Panel135.Size = New System.Drawing.Size(110, 26)
        Me.Panel135.TabIndex = 33
        '
        'Panel137
        '
        Me.Panel137.Controls.Add(Me.TextBox179)
        Me.Panel137.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel137.Location = New System.Drawing.Point(936, 42)
        Me.Panel137.Name = "Panel137"
        Me.Panel137.Size = New System.Drawing.Size(110, 28)
        Me.Panel137.TabIndex = 34
        '
        'TextBox179
        '
        Me.TextBox179.Location = New System.Drawing.Point(4, 3)
        Me.TextBox179.Name = "TextBox179"
        Me.TextBox179.Size = New System.Drawing.Size(100, 20)
        Me.TextBox179.TabIndex = 0
        '
        'Panel105
        '
        Me.Panel105.Location = New System.Drawing.Point(124, 508)
        Me.Panel105.Name = "Panel105"
        Me.Panel105.Size = New System.Drawing.Size(110, 26)
        Me.Panel105.TabIndex = 35
        '
        'Panel122
        '
        Me.Panel122.Controls.Add(Me.TextBox176)
        Me.Panel122.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel122.Location = New System.Drawing.Point(1052, 42)
        Me.Panel122.Name = "Panel122"
        Me.Panel122.Size = New System.Drawing.Size(110, 28)
        Me.Panel122.TabIndex = 36
        '
        'TextBox176
        '
        Me.TextBox176.Location = New System.Drawing.Point(4, 3)
        Me.TextBox176.Name = "TextBox176"
        Me.TextBox176.Size = New System.Drawing.Size(100, 20)
        Me.TextBox176.TabIndex = 0
        '
        'Panel123
        '
        Me.Panel123.Location = New System.Drawing.Point(240, 508)
        Me.Panel123.Name = "Panel123"
        Me.Panel123.Size = New System.Drawing.Size(110, 26)
        Me.Panel123.TabIndex = 37
        '
        'Panel124
        '
        Me.Panel124.Location = New System.Drawing.Point(356, 508)
        Me.Panel124.Name = "Panel124"
        Me.Panel124.Size = New System.Drawing.Size(110, 26)
        Me.Panel124.TabIndex = 38
        '
        'Panel125
        '
        Me.Panel125.Location = New System.Drawing.Point(472, 508)
        Me.Panel125.Name = "Panel125"
        Me.Panel125.Size = New System.Drawing.Size(110, 26)
        Me.Panel125.TabIndex = 39
        '
        'Panel109
        '
        Me.Panel109.Controls.Add(Me.TextBox170)
        Me.Panel109.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel109.Location = New System.Drawing.Point(1168, 42)
        Me.Panel109.Name = "Panel109"
        Me.Panel109.Size = New System.Drawing.Size(110, 28)
        Me.Panel109.TabIndex = 40
        '
        'TextBox170
        '
        Me.TextBox170.Location = New System.Drawing.Point(4, 3)
        Me.TextBox170.Name = "TextBox170"
        Me.TextBox170.Size = New System.Drawing.Size(100, 20)
        Me.TextBox170.TabIndex = 0
        '
        'Panel110
        '
        Me.Panel110.Location = New System.Drawing.Point(588, 508)
        Me.Panel110.Name = "Panel110"
        Me.Panel110.Size = New System.Drawing.Size(110, 26)
        Me.Panel110.TabIndex = 41
        '
        'Panel111
        '
        Me.Panel111.Controls.Add(Me.TextBox171)
        Me.Panel111.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel111.Location = New System.Drawing.Point(8, 76)
        Me.Panel111.Name = "Panel111"
        Me.Panel111.Size = New System.Drawing.Size(110, 28)
        Me.Panel111.TabIndex = 42
        '
        'TextBox171
        '
        Me.TextBox171.Location = New System.Drawing.Point(4, 3)
        Me.TextBox171.Name = "TextBox171"
        Me.TextBox171.Size = New System.Drawing.Size(100, 20)
        Me.TextBox171.TabIndex = 0
        '
        'Panel112
        '
        Me.Panel112.Location = New System.Drawing.Point(704, 508)
        Me.Panel112.Name = "Panel112"
        Me.Panel112.Size = New System.Drawing.Size(110, 26)
        Me.Panel112.TabIndex = 43
        '
        'Panel113
        '
        Me.Panel113.Location = New System.Drawing.Point(820, 508)
        Me.Panel113.Name = "Panel113"
        Me.Panel113.Size = New System.Drawing.Size(110, 26)
        Me.Panel113.TabIndex = 44
        '
        'Panel114
        '
        Me.Panel114.Location = New System.Drawing.Point(936, 508)
        Me.Panel114.Name = "Panel114"
        Me.Panel114.Size = New System.Drawing.Size(110, 26)
        Me.Panel114.TabIndex = 45
        '
        'Panel115
        '
        Me.Panel115.Location = New System.Drawing.Point(1052, 508)
        Me.Panel115.Name = "Panel115"
        Me.Panel115.Size = New System.Drawing.Size(110, 26)
        Me.Panel115.TabIndex = 46
        '
        'Panel117
        '
        Me.Panel117.Location = New System.Drawing.Point(1168, 508)
        Me.Panel117.Name = "Panel117"
        Me.Panel117.Size = New System.Drawing.Size(110, 26)
        Me.Panel117.TabIndex = 47
        '
        'Panel118
        '
        Me.Panel118.Location = New System.Drawing.Point(8, 540)
        Me.Panel118.Name = "Panel118"
        Me.Panel118.Size = New System.Drawing.Size(110, 26)
        Me.Panel118.TabIndex = 48
        '
        'Panel89
        '
        Me.Panel89.Location = New System.Drawing.Point(124, 540)
        Me.Panel89.Name = "Panel89"
        Me.Panel89.Size = New System.Drawing.Size(110, 26)
        Me.Panel89.TabIndex = 49
        '
        'Panel102
        '
        Me.Panel102.Location = New System.Drawing.Point(240, 540)
        Me.Panel102.Name = "Panel102"
        Me.Panel102.Size = New System.Drawing.Size(110, 26)
        Me.Panel102.TabIndex = 50
        '
        'Panel103
        '
        Me.Panel103.Location = New System.Drawing.Point(356, 540)
        Me.Panel103.Name = "Panel103"
        Me.Panel103.Size = New System.Drawing.Size(110, 26)
        Me.Panel103.TabIndex = 51
        '
        'Panel104
        '
        Me.Panel104.Controls.Add(Me.TextBox168)
        Me.Panel104.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel104.Location = New System.Drawing.Point(124, 76)
        Me.Panel104.Name = "Panel104"
        Me.Panel104.Size = New System.Drawing.Size(110, 28)
        Me.Panel104.TabIndex = 52
        '
        'TextBox168
        '
        Me.TextBox168.Location = New System.Drawing.Point(4, 3)
        Me.TextBox168.Name = "TextBox168"
        Me.TextBox168.Size = New System.Drawing.Size(100, 20)
        Me.TextBox168.TabIndex = 0
        '
        'Panel99
        '
        Me.Panel99.Controls.Add(Me.TextBox162)
        Me.Panel99.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel99.Location = New System.Drawing.Point(240, 76)
        Me.Panel99.Name = "Panel99"
        Me.Panel99.Size = New System.Drawing.Size(110, 28)
        Me.Panel99.TabIndex = 53
        '
        'TextBox162
        '
        Me.TextBox162.Location = New System.Drawing.Point(4, 3)
        Me.TextBox162.Name = "TextBox162"
        Me.TextBox162.Size = New System.Drawing.Size(100, 20)
        Me.TextBox162.TabIndex = 0
        '
        'Panel96
        '
        Me.Panel96.Location = New System.Drawing.Point(472, 540)
        Me.Panel96.Name = "Panel96"
        Me.Panel96.Size = New System.Drawing.Size(110, 26)
        Me.Panel96.TabIndex = 54
        '
        'Panel100
        '
        Me.Panel100.Controls.Add(Me.TextBox163)
        Me.Panel100.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel100.Location = New System.Drawing.Point(356, 76)
        Me.Panel100.Name = "Panel100"
        Me.Panel100.Size = New System.Drawing.Size(110, 28)
        Me.Panel100.TabIndex = 55
        '
        'TextBox163
        '
        Me.TextBox163.Location = New System.Drawing.Point(4, 3)
        Me.TextBox163.Name = "TextBox163"
        Me.TextBox163.Size = New System.Drawing.Size(100, 20)
        Me.TextBox163.TabIndex = 0
        '
        'Panel93
        '
        Me.Panel93.Location = New System.Drawing.Point(588, 540)
        Me.Panel93.Name = "Panel93"
        Me.Panel93.Size = New System.Drawing.Size(110, 26)
        Me.Panel93.TabIndex = 56
        '
        'Panel101
        '
        Me.Panel101.Controls.Add(Me.TextBox164)
        Me.Panel101.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel101.Location = New System.Drawing.Point(472, 76)
        Me.Panel101.Name = "Panel101"
        Me.Panel101.Size = New System.Drawing.Size(110, 28)
        Me.Panel101.TabIndex = 57
        '
        'TextBox164
        '
        Me.TextBox164.Location = New System.Drawing.Point(4, 3)
        Me.TextBox164.Name = "TextBox164"
        Me.TextBox164.Size = New System.Drawing.Size(100, 20)
        Me.TextBox164.TabIndex = 0
        '
        'Panel97
        '
        Me.Panel97.Location = New System.Drawing.Point(704, 540)
        Me.Panel97.Name = "Panel97"
        Me.Panel97.Size = New System.Drawing.Size(110, 26)
        Me.Panel97.TabIndex = 58
        '
        'Panel90
        '
        Me.Panel90.Location = New System.Drawing.Point(820, 540)
        Me.Panel90.Name = "Panel90"
        Me.Panel90.Size = New System.Drawing.Size(110, 26)
        Me.Panel90.TabIndex = 59
        '
        'Panel98
        '
        Me.Panel98.Controls.Add(Me.TextBox165)
        Me.Panel98.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel98.Location = New System.Drawing.Point(588, 76)
        Me.Panel98.Name = "Panel98"
        Me.Panel98.Size = New System.Drawing.Size(110, 28)
        Me.Panel98.TabIndex = 60
        '
        'TextBox165
        '
        Me.TextBox165.Location = New System.Drawing.Point(4, 3)
        Me.TextBox165.Name = "TextBox165"
        Me.TextBox165.Size = New System.Drawing.Size(100, 20)
        Me.TextBox165.TabIndex = 0
        '
        'Panel94
        '
        Me.Panel94.Location = New System.Drawing.Point(936, 540)
        Me.Panel94.Name = "Panel94"
        Me.Panel94.Size = New System.Drawing.Size(110, 26)
        Me.Panel94.TabIndex = 61
        '
        'Panel91
        '
        Me.Panel91.Location = New System.Drawing.Point(1052, 540)
        Me.Panel91.Name = "Panel91"
        Me.Panel91.Size = New System.Drawing.Size(110, 26)
        Me.Panel91.TabIndex = 62
        '
        'Panel95
        '
        Me.Panel95.Controls.Add(Me.TextBox166)
        Me.Panel95.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel95.Location = New System.Drawing.Point(704, 76)
        Me.Panel95.Name = "Panel95"
        Me.Panel95.Size = New System.Drawing.Size(110, 28)
        Me.Panel95.TabIndex = 63
        '
        'TextBox166
        '
        Me.TextBox166.Location = New System.Drawing.Point(4, 3)
        Me.TextBox166.Name = "TextBox166"
        Me.TextBox166.Size = New System.Drawing.Size(100, 20)
        Me.TextBox166.TabIndex = 0
        '
        'Panel92
        '
        Me.Panel92.Controls.Add(Me.TextBox167)
        Me.Panel92.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel92.Location = New System.Drawing.Point(820, 76)
        Me.Panel92.Name = "Panel92"
        Me.Panel92.Size = New System.Drawing.Size(110, 28)
        Me.Panel92.TabIndex = 64
        '
        'TextBox167
        '
        Me.TextBox167.Location = New System.Drawing.Point(4, 3)
        Me.TextBox167.Name = "TextBox167"
        Me.TextBox167.Size = New System.Drawing.Size(100, 20)
        Me.TextBox167.TabIndex = 0
        '
        'Panel43
        '
        Me.Panel43.Location = New System.Drawing.Point(1168, 540)
        Me.Panel43.Name = "Panel43"
        Me.Panel43.Size = New System.Drawing.Size(110, 26)
        Me.Panel43.TabIndex = 65
        '
        'Panel149
        '
        Me.Panel149.Controls.Add(Me.TextBox115)
        Me.Panel149.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel149.Location = New System.Drawing.Point(936, 76)
        Me.Panel149.Name = "Panel149"
        Me.Panel149.Size = New System.Drawing.Size(110, 28)
        Me.Panel149.TabIndex = 66
        '
        'TextBox115
        '
        Me.TextBox115.Location = New System.Drawing.Point(4, 3)
        Me.TextBox115.Name = "TextBox115"
        Me.TextBox115.Size = New System.Drawing.Size(100, 20)
        Me.TextBox115.TabIndex = 0
        '
        'Panel146
        '
        Me.Panel146.Controls.Add(Me.TextBox114)
        Me.Panel146.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel146.Location = New System.Drawing.Point(1052, 76)
        Me.Panel146.Name = "Panel146"
        Me.Panel146.Size = New System.Drawing.Size(110, 28)
        Me.Panel146.TabIndex = 67
        '
        'TextBox114
        '
        Me.TextBox114.Location = New System.Drawing.Point(4, 3)
        Me.TextBox114.Name = "TextBox114"
        Me.TextBox114.Size = New System.Drawing.Size(100, 20)
        Me.TextBox114.TabIndex = 0
        '
        'Panel80
        '
        Me.Panel80.Location = New System.Drawing.Point(8, 572)
        Me.Panel80.Name = "Panel80"
        Me.Panel80.Size = New System.Drawing.Size(110, 26)
        Me.Panel80.TabIndex = 68
        '
        'Panel147
        '
        Me.Panel147.Controls.Add(Me.TextBox112)
        Me.Panel147.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel147.Location = New System.Drawing.Point(1168, 76)
        Me.Panel147.Name = "Panel147"
        Me.Panel147.Size = New System.Drawing.Size(110, 28)
        Me.Panel147.TabIndex = 69
        '
        'TextBox112
        '
        Me.TextBox112.Location = New System.Drawing.Point(4, 3)
        Me.TextBox112.Name = "TextBox112"
        Me.TextBox112.Size = New System.Drawing.Size(100, 20)
        Me.TextBox112.TabIndex = 0
        '
        'Panel81
        '
        Me.Panel81.Controls.Add(Me.TextBox147)
        Me.Panel81.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel81.Location = New System.Drawing.Point(8, 110)
        Me.Panel81.Name = "Panel81"
        Me.Panel81.Size = New System.Drawing.Size(110, 28)
        Me.Panel81.TabIndex = 70
        '
        'TextBox147
        '
        Me.TextBox147.Location = New System.Drawing.Point(4, 3)
        Me.TextBox147.Name = "TextBox147"
        Me.TextBox147.Size = New System.Drawing.Size(100, 20)
        Me.TextBox147.TabIndex = 0
        '
        'Panel148
        '
        Me.Panel148.Controls.Add(Me.TextBox113)
        Me.Panel148.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel148.Location = New System.Drawing.Point(124, 110)
        Me.Panel148.Name = "Panel148"
        Me.Panel148.Size = New System.Drawing.Size(110, 28)
        Me.Panel148.TabIndex = 71
        '
        'TextBox113
        '
        Me.TextBox113.Location = New System.Drawing.Point(4, 3)
        Me.TextBox113.Name = "TextBox113"
        Me.TextBox113.Size = New System.Drawing.Size(100, 20)
        Me.TextBox113.TabIndex = 0
        '
        'Panel82
        '
        Me.Panel82.Controls.Add(Me.TextBox161)
        Me.Panel82.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel82.Location = New System.Drawing.Point(240, 110)
        Me.Panel82.Name = "Panel82"
        Me.Panel82.Size = New System.Drawing.Size(110, 28)
        Me.Panel82.TabIndex = 72
        '
        'TextBox161
        '
        Me.TextBox161.Location = New System.Drawing.Point(4, 3)
        Me.TextBox161.Name = "TextBox161"
        Me.TextBox161.Size = New System.Drawing.Size(100, 20)
        Me.TextBox161.TabIndex = 0
        '
        'Panel83
        '
        Me.Panel83.Location = New System.Drawing.Point(124, 572)
        Me.Panel83.Name = "Panel83"
        Me.Panel83.Size = New System.Drawing.Size(110, 26)
        Me.Panel83.TabIndex = 73
        '
        'Panel84
        '
        Me.Panel84.Location = New System.Drawing.Point(240, 572)
        Me.Panel84.Name = "Panel84"
        Me.Panel84.Size = New System.Drawing.Size(110, 26)
        Me.Panel84.TabIndex = 74
        '
        'Panel85
        '
        Me.Panel85.Controls.Add(Me.TextBox146)
        Me.Panel85.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel85.Location = New System.Drawing.Point(356, 110)
        Me.Panel85.Name = "Panel85"
        Me.Panel85.Size = New System.Drawing.Size(110, 28)
        Me.Panel85.TabIndex = 75
        '
        'TextBox146
        '
        Me.TextBox146.Location = New System.Drawing.Point(4, 3)
        Me.TextBox146.Name = "TextBox146"
        Me.TextBox146.Size = New System.Drawing.Size(100, 20)
        Me.TextBox146.TabIndex = 0
        '
        'Panel86
        '
        Me.Panel86.Controls.Add(Me.TextBox145)
        Me.Panel86.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel86.Location = New System.Drawing.Point(472, 110)
        Me.Panel86.Name = "Panel86"
        Me.Panel86.Size = New System.Drawing.Size(110, 28)
        Me.Panel86.TabIndex = 76
        '
        'TextBox145
        '
        Me.TextBox145.Location = New System.Drawing.Point(4, 3)
        Me.TextBox145.Name = "TextBox145"
        Me.TextBox145.Size = New System.Drawing.Size(100, 20)
        Me.TextBox145.TabIndex = 0
        '
        'Panel87
        '
        Me.Panel87.Controls.Add(Me.TextBox160)
        Me.Panel87.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel87.Location = New System.Drawing.Point(588, 110)
        Me.Panel87.Name = "Panel87"
        Me.Panel87.Size = New System.Drawing.Size(110, 28)
        Me.Panel87.TabIndex = 77
        '
        'TextBox160
        '
        Me.TextBox160.Location = New System.Drawing.Point(4, 3)
        Me.TextBox160.Name = "TextBox160"
        Me.TextBox160.Size = New System.Drawing.Size(100, 20)
        Me.TextBox160.TabIndex = 0
        '
        'Panel88
        '
        Me.Panel88.Controls.Add(Me.TextBox159)
        Me.Panel88.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel88.Location = New System.Drawing.Point(704, 110)
        Me.Panel88.Name = "Panel88"
        Me.Panel88.Size = New System.Drawing.Size(110, 28)
        Me.Panel88.TabIndex = 78
        '
        'TextBox159
        '
        Me.TextBox159.Location = New System.Drawing.Point(4, 3)
        Me.TextBox159.Name = "TextBox159"
        Me.TextBox159.Size = New System.Drawing.Size(100, 20)
        Me.TextBox159.TabIndex = 0
        '
        'Panel71
        '
        Me.Panel71.Location = New System.Drawing.Point(356, 572)
        Me.Panel71.Name = "Panel71"
        Me.Panel71.Size = New System.Drawing.Size(110, 26)
        Me.Panel71.TabIndex = 79
        '
        'Panel72
        '
        Me.Panel72.Controls.Add(Me.TextBox144)
        Me.Panel72.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel72.Location = New System.Drawing.Point(820, 110)
        Me.Panel72.Name = "Panel72"
        Me.Panel72.Size = New System.Drawing.Size(110, 28)
        Me.Panel72.TabIndex = 80
        '
        'TextBox144
        '
        Me.TextBox144.Location = New System.Drawing.Point(4, 3)
        Me.TextBox144.Name = "TextBox144"
        Me.TextBox144.Size = New System.Drawing.Size(100, 20)
        Me.TextBox144.TabIndex = 0
        '
        'Panel73
        '
        Me.Panel73.Controls.Add(Me.TextBox158)
        Me.Panel73.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel73.Location = New System.Drawing.Point(936, 110)
        Me.Panel73.Name = "Panel73"
        Me.Panel73.Size = New System.Drawing.Size(110, 28)
        Me.Panel73.TabIndex = 81
        '
        'TextBox158
        '
        Me.TextBox158.Location = New System.Drawing.Point(4, 3)
        Me.TextBox158.Name = "TextBox158"
        Me.TextBox158.Size = New System.Drawing.Size(100, 20)
        Me.TextBox158.TabIndex = 0
        '
        'Panel74
        '
        Me.Panel74.Location = New System.Drawing.Point(472, 572)
        Me.Panel74.Name = "Panel74"
        Me.Panel74.Size = New System.Drawing.Size(110, 26)
        Me.Panel74.TabIndex = 82
        '
        'Panel75
        '
        Me.Panel75.Location = New System.Drawing.Point(588, 572)
        Me.Panel75.Name = "Panel75"
        Me.Panel75.Size = New System.Drawing.Size(110, 26)
        Me.Panel75.TabIndex = 83
        '
        'Panel76
        '
        Me.Panel76.Controls.Add(Me.TextBox143)
        Me.Panel76.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel76.Location = New System.Drawing.Point(1052, 110)
        Me.Panel76.Name = "Panel76"
        Me.Panel76.Size = New System.Drawing.Size(110, 28)
        Me.Panel76.TabIndex = 84
        '
        'TextBox143
        '
        Me.TextBox143.Location = New System.Drawing.Point(4, 3)
        Me.TextBox143.Name = "TextBox143"
        Me.TextBox143.Size = New System.Drawing.Size(100, 20)
        Me.TextBox143.TabIndex = 0
        '
        'Panel77
        '
        Me.Panel77.Controls.Add(Me.TextBox142)
        Me.Panel77.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel77.Location = New System.Drawing.Point(1168, 110)
        Me.Panel77.Name = "Panel77"
        Me.Panel77.Size = New System.Drawing.Size(110, 28)
        Me.Panel77.TabIndex = 85
        '
        'TextBox142
        '
        Me.TextBox142.Location = New System.Drawing.Point(4, 3)
        Me.TextBox142.Name = "TextBox142"
        Me.TextBox142.Size = New System.Drawing.Size(100, 20)
        Me.TextBox142.TabIndex = 0
        '
        'Panel78
        '
        Me.Panel78.Controls.Add(Me.TextBox157)
        Me.Panel78.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel78.Location = New System.Drawing.Point(8, 144)
        Me.Panel78.Name = "Panel78"
        Me.Panel78.Size = New System.Drawing.Size(110, 28)
        Me.Panel78.TabIndex = 86
        '
        'TextBox157
        '
        Me.TextBox157.Location = New System.Drawing.Point(4, 3)
        Me.TextBox157.Name = "TextBox157"
        Me.TextBox157.Size = New System.Drawing.Size(100, 20)
        Me.TextBox157.TabIndex = 0
        '
        'Panel79
        '
        Me.Panel79.Controls.Add(Me.TextBox156)
        Me.Panel79.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel79.Location = New System.Drawing.Point(124, 144)
        Me.Panel79.Name = "Panel79"
        Me.Panel79.Size = New System.Drawing.Size(110, 28)
        Me.Panel79.TabIndex = 87
        '
        'TextBox156
        '
        Me.TextBox156.Location = New System.Drawing.Point(4, 3)
        Me.TextBox156.Name = "TextBox156"
        Me.TextBox156.Size = New System.Drawing.Size(100, 20)
        Me.TextBox156.TabIndex = 0
        '
        'Panel62
        '
        Me.Panel62.Location = New System.Drawing.Point(704, 572)
        Me.Panel62.Name = "Panel62"
        Me.Panel62.Size = New System.Drawing.Size(110, 26)
        Me.Panel62.TabIndex = 88
        '
        'Panel63
        '
        Me.Panel63.Controls.Add(Me.TextBox141)
        Me.Panel63.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel63.Location = New System.Drawing.Point(240, 144)
        Me.Panel63.Name = "Panel63"
        Me.Panel63.Size = New System.Drawing.Size(110, 28)
        Me.Panel63.TabIndex = 89
        '
        'TextBox141
        '
        Me.TextBox141.Location = New System.Drawing.Point(4, 3)
        Me.TextBox141.Name = "TextBox141"
        Me.TextBox141.Size = New System.Drawing.Size(100, 20)
        Me.TextBox141.TabIndex = 0
        '
        'Panel64
        '
        Me.Panel64.Controls.Add(Me.TextBox155)
        Me.Panel64.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel64.Location = New System.Drawing.Point(356, 144)
        Me.Panel64.Name = "Panel64"
        Me.Panel64.Size = New System.Drawing.Size(110, 28)
        Me.Panel64.TabIndex = 90
        '
        'TextBox155
        '
        Me.TextBox155.Location = New System.Drawing.Point(4, 3)
        Me.TextBox155.Name = "TextBox155"
        Me.TextBox155.Size = New System.Drawing.Size(100, 20)
        Me.TextBox155.TabIndex = 0
        '
        'Panel65
        '
        Me.Panel65.Location = New System.Drawing.Point(820, 572)
        Me.Panel65.Name = "Panel65"
        Me.Panel65.Size = New System.Drawing.Size(110, 26)
        Me.Panel65.TabIndex = 91
        '
        'Panel66
        '
        Me.Panel66.Location = New System.Drawing.Point(936, 572)
        Me.Panel66.Name = "Panel66"
        Me.Panel66.Size = New System.Drawing.Size(110, 26)
        Me.Panel66.TabIndex = 92
        '
        'Panel67
        '
        Me.Panel67.Controls.Add(Me.TextBox140)
        Me.Panel67.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel67.Location = New System.Drawing.Point(472, 144)
        Me.Panel67.Name = "Panel67"
        Me.Panel67.Size = New System.Drawing.Size(110, 28)
        Me.Panel67.TabIndex = 93
        '
        'TextBox140
        '
        Me.TextBox140.Location = New System.Drawing.Point(4, 3)
        Me.TextBox140.Name = "TextBox140"
        Me.TextBox140.Size = New System.Drawing.Size(100, 20)
        Me.TextBox140.TabIndex = 0
        '
        'Panel68
        '
        Me.Panel68.Controls.Add(Me.TextBox139)
        Me.Panel68.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel68.Location = New System.Drawing.Point(588, 144)
        Me.Panel68.Name = "Panel68"
        Me.Panel68.Size = New System.Drawing.Size(110, 28)
        Me.Panel68.TabIndex = 94
        '
        'TextBox139
        '
        Me.TextBox139.Location = New System.Drawing.Point(4, 3)
        Me.TextBox139.Name = "TextBox139"
        Me.TextBox139.Size = New System.Drawing.Size(100, 20)
        Me.TextBox139.TabIndex = 0
        '
        'Panel69
        '
        Me.Panel69.Controls.Add(Me.TextBox154)
        Me.Panel69.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel69.Location = New System.Drawing.Point(704, 144)
        Me.Panel69.Name = "Panel69"
        Me.Panel69.Size = New System.Drawing.Size(110, 28)
        Me.Panel69.TabIndex = 95
        '
        'TextBox154
        '
        Me.TextBox154.Location = New System.Drawing.Point(4, 3)
        Me.TextBox154.Name = "TextBox154"
        Me.TextBox154.Size = New System.Drawing.Size(100, 20)
        Me.TextBox154.TabIndex = 0
        '
        'Panel70
        '
        Me.Panel70.Controls.Add(Me.TextBox153)
        Me.Panel70.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel70.Location = New System.Drawing.Point(820, 144)
        Me.Panel70.Name = "Panel70"
        Me.Panel70.Size = New System.Drawing.Size(110, 28)
        Me.Panel70.TabIndex = 96
        '
        'TextBox153
        '
        Me.TextBox153.Location = New System.Drawing.Point(4, 3)
        Me.TextBox153.Name = "TextBox153"
        Me.TextBox153.Size = New System.Drawing.Size(100, 20)
        Me.TextBox153.TabIndex = 0
        '
        'Panel53
        '
        Me.Panel53.Location = New System.Drawing.Point(1052, 572)
        Me.Panel53.Name = "Panel53"
        Me.Panel53.Size = New System.Drawing.Size(110, 26)
        Me.Panel53.TabIndex = 97
        '
        'Panel50
        '
        Me.Panel50.Location = New System.Drawing.Point(1168, 572)
        Me.Panel50.Name = "Panel50"
        Me.Panel50.Size = New System.Drawing.Size(110, 26)
        Me.Panel50.TabIndex = 98
        '
        'Panel54
        '
        Me.Panel54.Controls.Add(Me.TextBox138)
        Me.Panel54.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel54.Location = New System.Drawing.Point(936, 144)
        Me.Panel54.Name = "Panel54"
        Me.Panel54.Size = New System.Drawing.Size(110, 28)
        Me.Panel54.TabIndex = 99
        '
        'TextBox138
        '
        Me.TextBox138.Location = New System.Drawing.Point(4, 3)
        Me.TextBox138.Name = "TextBox138"
        Me.TextBox138.Size = New System.Drawing.Size(100, 20)
        Me.TextBox138.TabIndex = 0
        '
        'Panel51
        '
        Me.Panel51.Controls.Add(Me.TextBox130)
        Me.Panel51.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel51.Location = New System.Drawing.Point(1052, 144)
        Me.Panel51.Name = "Panel51"
        Me.Panel51.Size = New System.Drawing.Size(110, 28)
        Me.Panel51.TabIndex = 100
        '
        'TextBox130
        '
        Me.TextBox130.Location = New System.Drawing.Point(4, 3)
        Me.TextBox130.Name = "TextBox130"
        Me.TextBox130.Size = New System.Drawing.Size(100, 20)
        Me.TextBox130.TabIndex = 0
        '
        'Panel55
        '
        Me.Panel55.Controls.Add(Me.TextBox152)
        Me.Panel55.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel55.Location = New System.Drawing.Point(1168, 144)
        Me.Panel55.Name = "Panel55"
        Me.Panel55.Size = New System.Drawing.Size(110, 28)
        Me.Panel55.TabIndex = 101
        '
        'TextBox152
        '
        Me.TextBox152.Location = New System.Drawing.Point(4, 3)
        Me.TextBox152.Name = "TextBox152"
        Me.TextBox152.Size = New System.Drawing.Size(100, 20)
        Me.TextBox152.TabIndex = 0
        '
        'Panel52
        '
        Me.Panel52.Controls.Add(Me.TextBox149)
        Me.Panel52.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel52.Location = New System.Drawing.Point(8, 178)
        Me.Panel52.Name = "Panel52"
        Me.Panel52.Size = New System.Drawing.Size(110, 28)
        Me.Panel52.TabIndex = 102
        '
        'TextBox149
        '
        Me.TextBox149.Location = New System.Drawing.Point(4, 3)
        Me.TextBox149.Name = "TextBox149"
        Me.TextBox149.Size = New System.Drawing.Size(100, 20)
        Me.TextBox149.TabIndex = 0
        '
        'Panel56
        '
        Me.Panel56.Location = New System.Drawing.Point(8, 604)
        Me.Panel56.Name = "Panel56"
        Me.Panel56.Size = New System.Drawing.Size(110, 26)
        Me.Panel56.TabIndex = 103
        '
        'Panel47
        '
        Me.Panel47.Location = New System.Drawing.Point(124, 604)
        Me.Panel47.Name = "Panel47"
        Me.Panel47.Size = New System.Drawing.Size(110, 26)
        Me.Panel47.TabIndex = 104
        '
        'Panel57
        '
        Me.Panel57.Location = New System.Drawing.Point(240, 604)
        Me.Panel57.Name = "Panel57"
        Me.Panel57.Size = New System.Drawing.Size(110, 26)
        Me.Panel57.TabIndex = 105
        '
        'Panel46
        '
        Me.Panel46.Location = New System.Drawing.Point(356, 604)
        Me.Panel46.Name = "Panel46"
        Me.Panel46.Size = New System.Drawing.Size(110, 26)
        Me.Panel46.TabIndex = 106
        '
        'Panel58
        '
        Me.Panel58.Controls.Add(Me.TextBox132)
        Me.Panel58.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel58.Location = New System.Drawing.Point(124, 178)
        Me.Panel58.Name = "Panel58"
        Me.Panel58.Size = New System.Drawing.Size(110, 28)
        Me.Panel58.TabIndex = 107
        '
        'TextBox132
        '
        Me.TextBox132.Location = New System.Drawing.Point(4, 3)
        Me.TextBox132.Name = "TextBox132"
        Me.TextBox132.Size = New System.Drawing.Size(100, 20)
        Me.TextBox132.TabIndex = 0
        '
        'Panel48
        '
        Me.Panel48.Controls.Add(Me.TextBox123)
        Me.Panel48.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel48.Location = New System.Drawing.Point(240, 178)
        Me.Panel48.Name = "Panel48"
        Me.Panel48.Size = New System.Drawing.Size(110, 28)
        Me.Panel48.TabIndex = 108
        '
        'TextBox123
        '
        Me.TextBox123.Location = New System.Drawing.Point(4, 3)
        Me.TextBox123.Name = "TextBox123"
        Me.TextBox123.Size = New System.Drawing.Size(100, 20)
        Me.TextBox123.TabIndex = 0
        '
        'Panel59
        '
        Me.Panel59.Controls.Add(Me.TextBox131)
        Me.Panel59.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel59.Location = New System.Drawing.Point(356, 178)
        Me.Panel59.Name = "Panel59"
        Me.Panel59.Size = New System.Drawing.Size(110, 28)
        Me.Panel59.TabIndex = 109
        '
        'TextBox131
        '
        Me.TextBox131.Location = New System.Drawing.Point(4, 3)
        Me.TextBox131.Name = "TextBox131"
        Me.TextBox131.Size = New System.Drawing.Size(100, 20)
        Me.TextBox131.TabIndex = 0
        '
        'Panel45
        '
        Me.Panel45.Controls.Add(Me.TextBox121)
        Me.Panel45.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel45.Location = New System.Drawing.Point(472, 178)
        Me.Panel45.Name = "Panel45"
        Me.Panel45.Size = New System.Drawing.Size(110, 28)
        Me.Panel45.TabIndex = 110
        '
        'TextBox121
        '
        Me.TextBox121.Location = New System.Drawing.Point(4, 3)
        Me.TextBox121.Name = "TextBox121"
        Me.TextBox121.Size = New System.Drawing.Size(100, 20)
        Me.TextBox121.TabIndex = 0
        '
        'Panel60
        '
        Me.Panel60.Controls.Add(Me.TextBox151)
        Me.Panel60.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel60.Location = New System.Drawing.Point(588, 178)
        Me.Panel60.Name = "Panel60"
        Me.Panel60.Size = New System.Drawing.Size(110, 28)
        Me.Panel60.TabIndex = 111
        '
        'TextBox151
        '
        Me.TextBox151.Location = New System.Drawing.Point(4, 3)
        Me.TextBox151.Name = "TextBox151"
        Me.TextBox151.Size = New System.Drawing.Size(100, 20)
        Me.TextBox151.TabIndex = 0
        '
        'Panel49
        '
        Me.Panel49.Controls.Add(Me.TextBox148)
        Me.Panel49.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel49.Location = New System.Drawing.Point(704, 178)
        Me.Panel49.Name = "Panel49"
        Me.Panel49.Size = New System.Drawing.Size(110, 28)
        Me.Panel49.TabIndex = 112
        '
        'TextBox148
        '
        Me.TextBox148.Location = New System.Drawing.Point(4, 3)
        Me.TextBox148.Name = "TextBox148"
        Me.TextBox148.Size = New System.Drawing.Size(100, 20)
        Me.TextBox148.TabIndex = 0
        '
        'Panel61
        '
        Me.Panel61.Controls.Add(Me.TextBox150)
        Me.Panel61.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel61.Location = New System.Drawing.Point(820, 178)
        Me.Panel61.Name = "Panel61"
        Me.Panel61.Size = New System.Drawing.Size(110, 28)
        Me.Panel61.TabIndex = 113
        '
        'TextBox150
        '
        Me.TextBox150.Location = New System.Drawing.Point(4, 3)
        Me.TextBox150.Name = "TextBox150"
        Me.TextBox150.Size = New System.Drawing.Size(100, 20)
        Me.TextBox150.TabIndex = 0
        '
        'Panel44
        '
        Me.Panel44.Controls.Add(Me.TextBox122)
        Me.Panel44.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel44.Location = New System.Drawing.Point(936, 178)
        Me.Panel44.Name = "Panel44"
        Me.Panel44.Size = New System.Drawing.Size(110, 28)
        Me.Panel44.TabIndex = 114
        '
        'TextBox122
        '
        Me.TextBox122.Location = New System.Drawing.Point(4, 3)
        Me.TextBox122.Name = "TextBox122"
        Me.TextBox122.Size = New System.Drawing.Size(100, 20)
        Me.TextBox122.TabIndex = 0
        '
        'Panel150
        '
        Me.Panel150.Location = New System.Drawing.Point(472, 604)
        Me.Panel150.Name = "Panel150"
        Me.Panel150.Size = New System.Drawing.Size(110, 26)
        Me.Panel150.TabIndex = 115
        '
        'Panel151
        '
        Me.Panel151.Controls.Add(Me.TextBox116)
        Me.Panel151.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel151.Location = New System.Drawing.Point(1052, 178)
        Me.Panel151.Name = "Panel151"
        Me.Panel151.Size = New System.Drawing.Size(110, 28)
        Me.Panel151.TabIndex = 116
        '
        'TextBox116
        '
        Me.TextBox116.Location = New System.Drawing.Point(4, 3)
        Me.TextBox116.Name = "TextBox116"
        Me.TextBox116.Size = New System.Drawing.Size(100, 20)
        Me.TextBox116.TabIndex = 0
        '
        'Label99
        '
        Me.Label99.AutoSize = True
        Me.Label99.Location = New System.Drawing.Point(847, 8)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(80, 17)
        Me.Label99.TabIndex = 8
        Me.Label99.Text = "Informe JR"
        '
        'Panel152
        '
        Me.Panel152.Location = New System.Drawing.Point(588, 604)
        Me.Panel152.Name = "Panel152"
        Me.Panel152.Size = New System.Drawing.Size(110, 26)
        Me.Panel152.TabIndex = 117
        '
        'Panel153
        '
        Me.Panel153.Controls.Add(Me.TextBox117)
        Me.Panel153.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel153.Location = New System.Drawing.Point(1168, 178)
        Me.Panel153.Name = "Panel153"
        Me.Panel153.Size = New System.Drawing.Size(110, 28)
        Me.Panel153.TabIndex = 118
        '
        'TextBox117
        '
        Me.TextBox117.Location = New System.Drawing.Point(4, 3)
        Me.TextBox117.Name = "TextBox117"
        Me.TextBox117.Size = New System.Drawing.Size(100, 20)
        Me.TextBox117.TabIndex = 0
        '
        'TextBox186
        '
        Me.TextBox186.Location = New System.Drawing.Point(8, 212)
        Me.TextBox186.Name = "TextBox186"
        Me.TextBox186.Size = New System.Drawing.Size(100, 20)
        Me.TextBox186.TabIndex = 119
        '
        'TextBox185
        '
        Me.TextBox185.Location = New System.Drawing.Point(114, 212)
        Me.TextBox185.Name = "TextBox185"
        Me.TextBox185.Size = New System.Drawing.Size(100, 20)
        Me.TextBox185.TabIndex = 120
        '
        'TextBox137
        '
        Me.TextBox137.Location = New System.Drawing.Point(220, 212)
        Me.TextBox137.Name = "TextBox137"
        Me.TextBox137.Size = New System.Drawing.Size(100, 20)
        Me.TextBox137.TabIndex = 121
        '
        'TextBox136
        '
        Me.TextBox136.Location = New System.Drawing.Point(326, 212)
        Me.TextBox136.Name = "TextBox136"
        Me.TextBox136.Size = New System.Drawing.Size(100, 20)
        Me.TextBox136.TabIndex = 122
        '
        'TextBox135
        '
        Me.TextBox135.Location = New System.Drawing.Point(432, 212)
        Me.TextBox135.Name = "TextBox135"
        Me.TextBox135.Size = New System.Drawing.Size(100, 20)
        Me.TextBox135.TabIndex = 123
        '
        'TextBox134
        '
        Me.TextBox134.Location = New System.Drawing.Point(538, 212)
        Me.TextBox134.Name = "TextBox134"
        Me.TextBox134.Size = New System.Drawing.Size(100, 20)
        Me.TextBox134.TabIndex = 124
        '
        'TextBox133
        '
        Me.TextBox133.Location = New System.Drawing.Point(644, 212)
        Me.TextBox133.Name = "TextBox133"
        Me.TextBox133.Size = New System.Drawing.Size(100, 20)
        Me.TextBox133.TabIndex = 125
        '
        'TextBox129
        '
        Me.TextBox129.Location = New System.Drawing.Point(750, 212)
        Me.TextBox129.Name = "TextBox129"
        Me.TextBox129.Size = New System.Drawing.Size(100, 20)
        Me.TextBox129.TabIndex = 126
        '
        'TextBox128
        '
        Me.TextBox128.Location = New System.Drawing.Point(856, 212)
        Me.TextBox128.Name = "TextBox128"
        Me.TextBox128.Size = New System.Drawing.Size(100, 20)
        Me.TextBox128.TabIndex = 127
        '
        'TextBox127
        '
        Me.TextBox127.Location = New System.Drawing.Point(962, 212)
        Me.TextBox127.Name = "TextBox127"
        Me.TextBox127.Size = New System.Drawing.Size(100, 20)
        Me.TextBox127.TabIndex = 128
        '
        'TextBox126
        '
        Me.TextBox126.Location = New System.Drawing.Point(1068, 212)
        Me.TextBox126.Name = "TextBox126"
        Me.TextBox126.Size = New System.Drawing.Size(100, 20)
        Me.TextBox126.TabIndex = 129
        '
        'TextBox120
        '
        Me.TextBox120.Location = New System.Drawing.Point(1174, 212)
        Me.TextBox120.Name = "TextBox120"
        Me.TextBox120.Size = New System.Drawing.Size(100, 20)
        Me.TextBox120.TabIndex = 130
        '
        'TextBox125
        '
        Me.TextBox125.Location = New System.Drawing.Point(8, 238)
        Me.TextBox125.Name = "TextBox125"
        Me.TextBox125.Size = New System.Drawing.Size(100, 20)
        Me.TextBox125.TabIndex = 131
        '
        'TextBox119
        '
        Me.TextBox119.Location = New System.Drawing.Point(114, 238)
        Me.TextBox119.Name = "TextBox119"
        Me.TextBox119.Size = New System.Drawing.Size(100, 20)
        Me.TextBox119.TabIndex = 132
        '
        'TextBox124
        '
        Me.TextBox124.Location = New System.Drawing.Point(220, 238)
        Me.TextBox124.Name = "TextBox124"
        Me.TextBox124.Size = New System.Drawing.Size(100, 20)
        Me.TextBox124.TabIndex = 133
        '
        'TextBox118
        '
        Me.TextBox118.Location = New System.Drawing.Point(326, 238)
        Me.TextBox118.Name = "TextBox118"
        Me.TextBox118.Size = New System.Drawing.Size(100, 20)
        Me.TextBox118.TabIndex = 134
        '
        'TextBox191
        '
        Me.TextBox191.Location = New System.Drawing.Point(432, 238)
        Me.TextBox191.Name = "TextBox191"
        Me.TextBox191.Size = New System.Drawing.Size(100, 20)
        Me.TextBox191.TabIndex = 135
        '
        'TextBox192
        '
        Me.TextBox192.Location = New System.Drawing.Point(538, 238)
        Me.TextBox192.Name = "TextBox192"
        Me.TextBox192.Size = New System.Drawing.Size(100, 20)
        Me.TextBox192.TabIndex = 136
        '
        'TextBox188
        '
        Me.TextBox188.Location = New System.Drawing.Point(644, 238)
        Me.TextBox188.Name = "TextBox188"
        Me.TextBox188.Size = New System.Drawing.Size(100, 20)
        Me.TextBox188.TabIndex = 137
        '
        'TextBox190
        '
        Me.TextBox190.Location = New System.Drawing.Point(750, 238)
        Me.TextBox190.Name = "TextBox190"
        Me.TextBox190.Size = New System.Drawing.Size(100, 20)
        Me.TextBox190.TabIndex = 138
        '
        'TextBox187
        '
        Me.TextBox187.Location = New System.Drawing.Point(856, 238)
        Me.TextBox187.Name = "TextBox187"
        Me.TextBox187.Size = New System.Drawing.Size(100, 20)
        Me.TextBox187.TabIndex = 139
        '
        'TextBox189
        '
        Me.TextBox189.Location = New System.Drawing.Point(962, 238)
        Me.TextBox189.Name = "TextBox189"
        Me.TextBox189.Size = New System.Drawing.Size(100, 20)
        Me.TextBox189.TabIndex = 140
        '
        'Label100
        '
        Me.Label100.AutoSize = True
        Me.Label100.Location = New System.Drawing.Point(933, 8)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(87, 17)
        Me.Label100.TabIndex = 9
        Me.Label100.Text = "Precio hora"
        '
        'TextBox193
        '
        Me.TextBox193.Location = New System.Drawing.Point(1026, 8)
        Me.TextBox193.Name = "TextBox193"
        Me.TextBox193.Size = New System.Drawing.Size(100, 20)
        Me.TextBox193.TabIndex = 10
        Me.TextBox193.Text = "0"
        '
        'Panel116
        '
        Me.Panel116.Controls.Add(Me.TextBox173)
        Me.Panel116.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel116.Location = New System.Drawing.Point(1068, 238)
        Me.Panel116.Name = "Panel116"
        Me.Panel116.Size = New System.Drawing.Size(110, 28)
        Me.Panel116.TabIndex = 141
        '
        'TextBox173
        '
        Me.TextBox173.Location = New System.Drawing.Point(4, 3)
        Me.TextBox173.Name = "TextBox173"
        Me.TextBox173.Size = New System.Drawing.Size(100, 20)
        Me.TextBox173.TabIndex = 0
        '
        'Panel119
        '
        Me.Panel119.Controls.Add(Me.TextBox174)
        Me.Panel119.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel119.Location = New System.Drawing.Point(1184, 238)
        Me.Panel119.Name = "Panel119"
        Me.Panel119.Size = New System.Drawing.Size(110, 28)
        Me.Panel119.TabIndex = 142
        '
        'TextBox174
        '
        Me.TextBox174.Location = New System.Drawing.Point(4, 3)
        Me.TextBox174.Name = "TextBox174"
        Me.TextBox174.Size = New System.Drawing.Size(100, 20)
        Me.TextBox174.TabIndex = 0
        '
        'Panel120
        '
        Me.Panel120.Controls.Add(Me.TextBox175)
        Me.Panel120.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel120.Location = New System.Drawing.Point(8, 272)
        Me.Panel120.Name = "Panel120"
        Me.Panel120.Size = New System.Drawing.Size(110, 28)
        Me.Panel120.TabIndex = 143
        '
        'TextBox175
        '
        Me.TextBox175.Location = New System.Drawing.Point(4, 3)
        Me.TextBox175.Name = "TextBox175"
        Me.TextBox175.Size = New System.Drawing.Size(100, 20)
        Me.TextBox175.TabIndex = 0
        '
        'TextBox198
        '
        Me.TextBox198.Location = New System.Drawing.Point(124, 272)
        Me.TextBox198.Name = "TextBox198"
        Me.TextBox198.Size = New System.Drawing.Size(100, 20)
        Me.TextBox198.TabIndex = 144
        '
        'TextBox197
        '
        Me.TextBox197.Location = New System.Drawing.Point(230, 272)
        Me.TextBox197.Name = "TextBox197"
        Me.TextBox197.Size = New System.Drawing.Size(100, 20)
        Me.TextBox197.TabIndex = 145
        '
        'TextBox196
        '
        Me.TextBox196.Location = New System.Drawing.Point(336, 272)
        Me.TextBox196.Name = "TextBox196"
        Me.TextBox196.Size = New System.Drawing.Size(100, 20)
        Me.TextBox196.TabIndex = 146
        '
        'TextBox195
        '
        Me.TextBox195.Location = New System.Drawing.Point(442, 272)
        Me.TextBox195.Name = "TextBox195"
        Me.TextBox195.Size = New System.Drawing.Size(100, 20)
        Me.TextBox195.TabIndex = 147
        '
        'TextBox194
        '
        Me.TextBox194.Location = New System.Drawing.Point(548, 272)
        Me.TextBox194.Name = "TextBox194"
        Me.TextBox194.Size = New System.Drawing.Size(100, 20)
        Me.TextBox194.TabIndex = 148
        '
        'TextBox209
        '
        Me.TextBox209.Location = New System.Drawing.Point(654, 272)
        Me.TextBox209.Name = "TextBox209"
        Me.TextBox209.Size = New System.Drawing.Size(100, 20)
        Me.TextBox209.TabIndex = 149
        '
        'TextBox212
        '
        Me.TextBox212.Location = New System.Drawing.Point(760, 272)
        Me.TextBox212.Name = "TextBox212"
        Me.TextBox212.Size = New System.Drawing.Size(100, 20)
        Me.TextBox212.TabIndex = 150
        '
        'TextBox215
        '
        Me.TextBox215.Location = New System.Drawing.Point(866, 272)
        Me.TextBox215.Name = "TextBox215"
        Me.TextBox215.Size = New System.Drawing.Size(100, 20)
        Me.TextBox215.TabIndex = 151
        '
        'TextBox208
        '
        Me.TextBox208.Location = New System.Drawing.Point(972, 272)
        Me.TextBox208.Name = "TextBox208"
        Me.TextBox208.Size = New System.Drawing.Size(100, 20)
        Me.TextBox208.TabIndex = 152
        '
        'TextBox211
        '
        Me.TextBox211.Location = New System.Drawing.Point(1078, 272)
        Me.TextBox211.Name = "TextBox211"
        Me.TextBox211.Size = New System.Drawing.Size(100, 20)
        Me.TextBox211.TabIndex = 153
        '
        'TextBox207
        '
        Me.TextBox207.Location = New System.Drawing.Point(1184, 272)
        Me.TextBox207.Name = "TextBox207"
        Me.TextBox207.Size = New System.Drawing.Size(100, 20)
        Me.TextBox207.TabIndex = 154
        '
        'TextBox214
        '
        Me.TextBox214.Location = New System.Drawing.Point(8, 306)
        Me.TextBox214.Name = "TextBox214"
        Me.TextBox214.Size = New System.Drawing.Size(100, 20)
        Me.TextBox214.TabIndex = 155
        '
        'TextBox210
        '
        Me.TextBox210.Location = New System.Drawing.Point(114, 306)
        Me.TextBox210.Name = "TextBox210"
        Me.TextBox210.Size = New System.Drawing.Size(100, 20)
        Me.TextBox210.TabIndex = 156
        '
        'TextBox213
        '
        Me.TextBox213.Location = New System.Drawing.Point(220, 306)
        Me.TextBox213.Name = "TextBox213"
        Me.TextBox213.Size = New System.Drawing.Size(100, 20)
        Me.TextBox213.TabIndex = 157
        '
        'TextBox206
        '
        Me.TextBox206.Location = New System.Drawing.Point(326, 306)
        Me.TextBox206.Name = "TextBox206"
        Me.TextBox206.Size = New System.Drawing.Size(100, 20)
        Me.TextBox206.TabIndex = 158
        '
        'TextBox202
        '
        Me.TextBox202.Location = New System.Drawing.Point(432, 306)
        Me.TextBox202.Name = "TextBox202"
        Me.TextBox202.Size = New System.Drawing.Size(100, 20)
        Me.TextBox202.TabIndex = 159
        '
        'TextBox203
        '
        Me.TextBox203.Location = New System.Drawing.Point(538, 306)
        Me.TextBox203.Name = "TextBox203"
        Me.TextBox203.Size = New System.Drawing.Size(100, 20)
        Me.TextBox203.TabIndex = 160
        '
        'TextBox204
        '
        Me.TextBox204.Location = New System.Drawing.Point(644, 306)
        Me.TextBox204.Name = "TextBox204"
        Me.TextBox204.Size = New System.Drawing.Size(100, 20)
        Me.TextBox204.TabIndex = 161
        '
        'TextBox199
        '
        Me.TextBox199.Location = New System.Drawing.Point(750, 306)
        Me.TextBox199.Name = "TextBox199"
        Me.TextBox199.Size = New System.Drawing.Size(100, 20)
        Me.TextBox199.TabIndex = 162
        '
        'TextBox205
        '
        Me.TextBox205.Location = New System.Drawing.Point(856, 306)
        Me.TextBox205.Name = "TextBox205"
        Me.TextBox205.Size = New System.Drawing.Size(100, 20)
        Me.TextBox205.TabIndex = 163
        '
        'TextBox200
        '
        Me.TextBox200.Location = New System.Drawing.Point(962, 306)
        Me.TextBox200.Name = "TextBox200"
        Me.TextBox200.Size = New System.Drawing.Size(100, 20)
        Me.TextBox200.TabIndex = 164
        '
        'TextBox201
        '
        Me.TextBox201.Location = New System.Drawing.Point(1068, 306)
        Me.TextBox201.Name = "TextBox201"
        Me.TextBox201.Size = New System.Drawing.Size(100, 20)
        Me.TextBox201.TabIndex = 165
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Location = New System.Drawing.Point(342, 8)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(86, 17)
        Me.CheckBox6.TabIndex = 4
        Me.CheckBox6.Text = "Exportar"
        '
        'Panel154
        '
        Me.Panel154.Controls.Add(Me.TextBox216)
        Me.Panel154.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel154.Location = New System.Drawing.Point(1174, 306)
        Me.Panel154.Name = "Panel154"
        Me.Panel154.Size = New System.Drawing.Size(110, 28)
        Me.Panel154.TabIndex = 166
        '
        'TextBox216
        '
        Me.TextBox216.Location = New System.Drawing.Point(4, 3)
        Me.TextBox216.Name = "TextBox216"
        Me.TextBox216.Size = New System.Drawing.Size(100, 20)
        Me.TextBox216.TabIndex = 0
        '
        'Panel155
        '
        Me.Panel155.Controls.Add(Me.TextBox217)
        Me.Panel155.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel155.Location = New System.Drawing.Point(8, 340)
        Me.Panel155.Name = "Panel155"
        Me.Panel155.Size = New System.Drawing.Size(110, 28)
        Me.Panel155.TabIndex = 167
        '
        'TextBox217
        '
        Me.TextBox217.Location = New System.Drawing.Point(4, 3)
        Me.TextBox217.Name = "TextBox217"
        Me.TextBox217.Size = New System.Drawing.Size(100, 20)
        Me.TextBox217.TabIndex = 0
        '
        'Panel156
        '
        Me.Panel156.Controls.Add(Me.TextBox218)
        Me.Panel156.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel156.Location = New System.Drawing.Point(124, 340)
        Me.Panel156.Name = "Panel156"
        Me.Panel156.Size = New System.Drawing.Size(110, 28)
        Me.Panel156.TabIndex = 168
        '
        'TextBox218
        '
        Me.TextBox218.Location = New System.Drawing.Point(4, 3)
        Me.TextBox218.Name = "TextBox218"
        Me.TextBox218.Size = New System.Drawing.Size(100, 20)
        Me.TextBox218.TabIndex = 0
        '
        'Panel157
        '
        Me.Panel157.Controls.Add(Me.TextBox219)
        Me.Panel157.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel157.Location = New System.Drawing.Point(240, 340)
        Me.Panel157.Name = "Panel157"
        Me.Panel157.Size = New System.Drawing.Size(110, 28)
        Me.Panel157.TabIndex = 169
        '
        'TextBox219
        '
        Me.TextBox219.Location = New System.Drawing.Point(4, 3)
        Me.TextBox219.Name = "TextBox219"
        Me.TextBox219.Size = New System.Drawing.Size(100, 20)
        Me.TextBox219.TabIndex = 0
        '
        'Panel158
        '
        Me.Panel158.Controls.Add(Me.TextBox220)
        Me.Panel158.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel158.Location = New System.Drawing.Point(356, 340)
        Me.Panel158.Name = "Panel158"
        Me.Panel158.Size = New System.Drawing.Size(110, 28)
        Me.Panel158.TabIndex = 170
        '
        'TextBox220
        '
        Me.TextBox220.Location = New System.Drawing.Point(4, 3)
        Me.TextBox220.Name = "TextBox220"
        Me.TextBox220.Size = New System.Drawing.Size(100, 20)
        Me.TextBox220.TabIndex = 0
        '
        'Panel159
        '
        Me.Panel159.Controls.Add(Me.TextBox221)
        Me.Panel159.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel159.Location = New System.Drawing.Point(472, 340)
        Me.Panel159.Name = "Panel159"
        Me.Panel159.Size = New System.Drawing.Size(110, 28)
        Me.Panel159.TabIndex = 171
        '
        'TextBox221
        '
        Me.TextBox221.Location = New System.Drawing.Point(4, 3)
        Me.TextBox221.Name = "TextBox221"
        Me.TextBox221.Size = New System.Drawing.Size(100, 20)
        Me.TextBox221.TabIndex = 0
        '
        'Panel160
        '
        Me.Panel160.Controls.Add(Me.TextBox222)
        Me.Panel160.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel160.Location = New System.Drawing.Point(588, 340)
        Me.Panel160.Name = "Panel160"
        Me.Panel160.Size = New System.Drawing.Size(110, 28)
        Me.Panel160.TabIndex = 172
        '
        'TextBox222
        '
        Me.TextBox222.Location = New System.Drawing.Point(4, 3)
        Me.TextBox222.Name = "TextBox222"
        Me.TextBox222.Size = New System.Drawing.Size(100, 20)
        Me.TextBox222.TabIndex = 0
        '
        'Panel161
        '
        Me.Panel161.Controls.Add(Me.TextBox223)
        Me.Panel161.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel161.Location = New System.Drawing.Point(704, 340)
        Me.Panel161.Name = "Panel161"
        Me.Panel161.Size = New System.Drawing.Size(110, 28)
        Me.Panel161.TabIndex = 173
        '
        'TextBox223
        '
        Me.TextBox223.Location = New System.Drawing.Point(4, 3)
        Me.TextBox223.Name = "TextBox223"
        Me.TextBox223.Size = New System.Drawing.Size(100, 20)
        Me.TextBox223.TabIndex = 0
        '
        'Panel162
        '
        Me.Panel162.Controls.Add(Me.TextBox224)
        Me.Panel162.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel162.Location = New System.Drawing.Point(820, 340)
        Me.Panel162.Name = "Panel162"
        Me.Panel162.Size = New System.Drawing.Size(110, 28)
        Me.Panel162.TabIndex = 174
        '
        'TextBox224
        '
        Me.TextBox224.Location = New System.Drawing.Point(4, 3)
        Me.TextBox224.Name = "TextBox224"
        Me.TextBox224.Size = New System.Drawing.Size(100, 20)
        Me.TextBox224.TabIndex = 0
        '
        'Panel163
        '
        Me.Panel163.Controls.Add(Me.TextBox225)
        Me.Panel163.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel163.Location = New System.Drawing.Point(936, 340)
        Me.Panel163.Name = "Panel163"
        Me.Panel163.Size = New System.Drawing.Size(110, 28)
        Me.Panel163.TabIndex = 175
        '
        'TextBox225
        '
        Me.TextBox225.Location = New System.Drawing.Point(4, 3)
        Me.TextBox225.Name = "TextBox225"
        Me.TextBox225.Size = New System.Drawing.Size(100, 20)
        Me.TextBox225.TabIndex = 0
        '
        'Panel164
        '
        Me.Panel164.Controls.Add(Me.TextBox226)
        Me.Panel164.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel164.Location = New System.Drawing.Point(1052, 340)
        Me.Panel164.Name = "Panel164"
        Me.Panel164.Size = New System.Drawing.Size(110, 28)
        Me.Panel164.TabIndex = 176
        '
        'TextBox226
        '
        Me.TextBox226.Location = New System.Drawing.Point(4, 3)
        Me.TextBox226.Name = "TextBox226"
        Me.TextBox226.Size = New System.Drawing.Size(100, 20)
        Me.TextBox226.TabIndex = 0
        '
        'Panel165
        '
        Me.Panel165.Controls.Add(Me.TextBox227)
        Me.Panel165.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel165.Location = New System.Drawing.Point(1168, 340)
        Me.Panel165.Name = "Panel165"
        Me.Panel165.Size = New System.Drawing.Size(110, 28)
        Me.Panel165.TabIndex = 177
        '
        'TextBox227
        '
        Me.TextBox227.Location = New System.Drawing.Point(4, 3)
        Me.TextBox227.Name = "TextBox227"
        Me.TextBox227.Size = New System.Drawing.Size(100, 20)
        Me.TextBox227.TabIndex = 0
        '
        'Panel166
        '
        Me.Panel166.Controls.Add(Me.TextBox228)
        Me.Panel166.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel166.Location = New System.Drawing.Point(8, 374)
        Me.Panel166.Name = "Panel166"
        Me.Panel166.Size = New System.Drawing.Size(110, 28)
        Me.Panel166.TabIndex = 178
        '
        'TextBox228
        '
        Me.TextBox228.Location = New System.Drawing.Point(4, 3)
        Me.TextBox228.Name = "TextBox228"
        Me.TextBox228.Size = New System.Drawing.Size(100, 20)
        Me.TextBox228.TabIndex = 0
        '
        'Panel167
        '
        Me.Panel167.Controls.Add(Me.TextBox229)
        Me.Panel167.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel167.Location = New System.Drawing.Point(124, 374)
        Me.Panel167.Name = "Panel167"
        Me.Panel167.Size = New System.Drawing.Size(110, 28)
        Me.Panel167.TabIndex = 179
        '
        'TextBox229
        '
        Me.TextBox229.Location = New System.Drawing.Point(4, 3)
        Me.TextBox229.Name = "TextBox229"
        Me.TextBox229.Size = New System.Drawing.Size(100, 20)
        Me.TextBox229.TabIndex = 0
        '
        'Panel168
        '
        Me.Panel168.Controls.Add(Me.TextBox230)
        Me.Panel168.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel168.Location = New System.Drawing.Point(240, 374)
        Me.Panel168.Name = "Panel168"
        Me.Panel168.Size = New System.Drawing.Size(110, 28)
        Me.Panel168.TabIndex = 180
        '
        'TextBox230
        '
        Me.TextBox230.Location = New System.Drawing.Point(4, 3)
        Me.TextBox230.Name = "TextBox230"
        Me.TextBox230.Size = New System.Drawing.Size(100, 20)
        Me.TextBox230.TabIndex = 0
        '
        'Panel169
        '
        Me.Panel169.Controls.Add(Me.TextBox231)
        Me.Panel169.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel169.Location = New System.Drawing.Point(356, 374)
        Me.Panel169.Name = "Panel169"
        Me.Panel169.Size = New System.Drawing.Size(110, 28)
        Me.Panel169.TabIndex = 181
        '
        'TextBox231
        '
        Me.TextBox231.Location = New System.Drawing.Point(4, 3)
        Me.TextBox231.Name = "TextBox231"
        Me.TextBox231.Size = New System.Drawing.Size(100, 20)
        Me.TextBox231.TabIndex = 0
        '
        'Panel170
        '
        Me.Panel170.Controls.Add(Me.TextBox232)
        Me.Panel170.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel170.Location = New System.Drawing.Point(472, 374)
        Me.Panel170.Name = "Panel170"
        Me.Panel170.Size = New System.Drawing.Size(110, 28)
        Me.Panel170.TabIndex = 182
        '
        'TextBox232
        '
        Me.TextBox232.Location = New System.Drawing.Point(4, 3)
        Me.TextBox232.Name = "TextBox232"
        Me.TextBox232.Size = New System.Drawing.Size(100, 20)
        Me.TextBox232.TabIndex = 0
        '
        'Panel171
        '
        Me.Panel171.Controls.Add(Me.TextBox233)
        Me.Panel171.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel171.Location = New System.Drawing.Point(588, 374)
        Me.Panel171.Name = "Panel171"
        Me.Panel171.Size = New System.Drawing.Size(110, 28)
        Me.Panel171.TabIndex = 183
        '
        'TextBox233
        '
        Me.TextBox233.Location = New System.Drawing.Point(4, 3)
        Me.TextBox233.Name = "TextBox233"
        Me.TextBox233.Size = New System.Drawing.Size(100, 20)
        Me.TextBox233.TabIndex = 0
        '
        'Panel172
        '
        Me.Panel172.Controls.Add(Me.TextBox234)
        Me.Panel172.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel172.Location = New System.Drawing.Point(704, 374)
        Me.Panel172.Name = "Panel172"
        Me.Panel172.Size = New System.Drawing.Size(110, 28)
        Me.Panel172.TabIndex = 184
        '
        'TextBox234
        '
        Me.TextBox234.Location = New System.Drawing.Point(4, 3)
        Me.TextBox234.Name = "TextBox234"
        Me.TextBox234.Size = New System.Drawing.Size(100, 20)
        Me.TextBox234.TabIndex = 0
        '
        'Panel173
        '
        Me.Panel173.Controls.Add(Me.TextBox235)
        Me.Panel173.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel173.Location = New System.Drawing.Point(820, 374)
        Me.Panel173.Name = "Panel173"
        Me.Panel173.Size = New System.Drawing.Size(110, 28)
        Me.Panel173.TabIndex = 185
        '
        'TextBox235
        '
        Me.TextBox235.Location = New System.Drawing.Point(4, 3)
        Me.TextBox235.Name = "TextBox235"
        Me.TextBox235.Size = New System.Drawing.Size(100, 20)
        Me.TextBox235.TabIndex = 0
        '
        'Panel174
        '
        Me.Panel174.Controls.Add(Me.TextBox236)
        Me.Panel174.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel174.Location = New System.Drawing.Point(936, 374)
        Me.Panel174.Name = "Panel174"
        Me.Panel174.Size = New System.Drawing.Size(110, 28)
        Me.Panel174.TabIndex = 186
        '
        'TextBox236
        '
        Me.TextBox236.Location = New System.Drawing.Point(4, 3)
        Me.TextBox236.Name = "TextBox236"
        Me.TextBox236.Size = New System.Drawing.Size(100, 20)
        Me.TextBox236.TabIndex = 0
        '
        'Panel175
        '
        Me.Panel175.Controls.Add(Me.TextBox237)
        Me.Panel175.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel175.Location = New System.Drawing.Point(1052, 374)
        Me.Panel175.Name = "Panel175"
        Me.Panel175.Size = New System.Drawing.Size(110, 28)
        Me.Panel175.TabIndex = 187
        '
        'TextBox237
        '
        Me.TextBox237.Location = New System.Drawing.Point(4, 3)
        Me.TextBox237.Name = "TextBox237"
        Me.TextBox237.Size = New System.Drawing.Size(100, 20)
        Me.TextBox237.TabIndex = 0
        '
        'Panel176
        '
        Me.Panel176.Controls.Add(Me.TextBox238)
        Me.Panel176.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel176.Location = New System.Drawing.Point(1168, 374)
        Me.Panel176.Name = "Panel176"
        Me.Panel176.Size = New System.Drawing.Size(110, 28)
        Me.Panel176.TabIndex = 188
        '
        'TextBox238
        '
        Me.TextBox238.Location = New System.Drawing.Point(4, 3)
        Me.TextBox238.Name = "TextBox238"
        Me.TextBox238.Size = New System.Drawing.Size(100, 20)
        Me.TextBox238.TabIndex = 0
        '
        'Panel177
        '
        Me.Panel177.Location = New System.Drawing.Point(704, 604)
        Me.Panel177.Name = "Panel177"
        Me.Panel177.Size = New System.Drawing.Size(110, 26)
        Me.Panel177.TabIndex = 189
        '
        'Panel178
        '
        Me.Panel178.Controls.Add(Me.TextBox239)
        Me.Panel178.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel178.Location = New System.Drawing.Point(8, 408)
        Me.Panel178.Name = "Panel178"
        Me.Panel178.Size = New System.Drawing.Size(110, 28)
        Me.Panel178.TabIndex = 190
        '
        'TextBox239
        '
        Me.TextBox239.Location = New System.Drawing.Point(4, 3)
        Me.TextBox239.Name = "TextBox239"
        Me.TextBox239.Size = New System.Drawing.Size(100, 20)
        Me.TextBox239.TabIndex = 0
        '
        'Panel179
        '
        Me.Panel179.Controls.Add(Me.TextBox240)
        Me.Panel179.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel179.Location = New System.Drawing.Point(124, 408)
        Me.Panel179.Name = "Panel179"
        Me.Panel179.Size = New System.Drawing.Size(110, 28)
        Me.Panel179.TabIndex = 191
        '
        'TextBox240
        '
        Me.TextBox240.Location = New System.Drawing.Point(4, 3)
        Me.TextBox240.Name = "TextBox240"
        Me.TextBox240.Size = New System.Drawing.Size(100, 20)
        Me.TextBox240.TabIndex = 0
        '
        'Panel180
        '
        Me.Panel180.Controls.Add(Me.TextBox241)
        Me.Panel180.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel180.Location = New System.Drawing.Point(240, 408)
        Me.Panel180.Name = "Panel180"
        Me.Panel180.Size = New System.Drawing.Size(110, 28)
        Me.Panel180.TabIndex = 192
        '
        'TextBox241
        '
        Me.TextBox241.Location = New System.Drawing.Point(4, 3)
        Me.TextBox241.Name = "TextBox241"
        Me.TextBox241.Size = New System.Drawing.Size(100, 20)
        Me.TextBox241.TabIndex = 0
        '
        'Panel181
        '
        Me.Panel181.Controls.Add(Me.TextBox242)
        Me.Panel181.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel181.Location = New System.Drawing.Point(356, 408)
        Me.Panel181.Name = "Panel181"
        Me.Panel181.Size = New System.Drawing.Size(110, 28)
        Me.Panel181.TabIndex = 193
        '
        'TextBox242
        '
        Me.TextBox242.Location = New System.Drawing.Point(4, 3)
        Me.TextBox242.Name = "TextBox242"
        Me.TextBox242.Size = New System.Drawing.Size(100, 20)
        Me.TextBox242.TabIndex = 0
        '
        'Panel182
        '
        Me.Panel182.Controls.Add(Me.TextBox243)
        Me.Panel182.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel182.Location = New System.Drawing.Point(472, 408)
        Me.Panel182.Name = "Panel182"
        Me.Panel182.Size = New System.Drawing.Size(110, 28)
        Me.Panel182.TabIndex = 194
        '
        'TextBox243
        '
        Me.TextBox243.Location = New System.Drawing.Point(4, 3)
        Me.TextBox243.Name = "TextBox243"
        Me.TextBox243.Size = New System.Drawing.Size(100, 20)
        Me.TextBox243.TabIndex = 0
        '
        'Panel183
        '
        Me.Panel183.Controls.Add(Me.TextBox244)
        Me.Panel183.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel183.Location = New System.Drawing.Point(588, 408)
        Me.Panel183.Name = "Panel183"
        Me.Panel183.Size = New System.Drawing.Size(110, 28)
        Me.Panel183.TabIndex = 195
        '
        'TextBox244
        '
        Me.TextBox244.Location = New System.Drawing.Point(4, 3)
        Me.TextBox244.Name = "TextBox244"
        Me.TextBox244.Size = New System.Drawing.Size(100, 20)
        Me.TextBox244.TabIndex = 0
        '
        'Panel184
        '
        Me.Panel184.Controls.Add(Me.TextBox245)
        Me.Panel184.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel184.Location = New System.Drawing.Point(704, 408)
        Me.Panel184.Name = "Panel184"
        Me.Panel184.Size = New System.Drawing.Size(110, 28)
        Me.Panel184.TabIndex = 196
        '
        'TextBox245
        '
        Me.TextBox245.Location = New System.Drawing.Point(4, 3)
        Me.TextBox245.Name = "TextBox245"
        Me.TextBox245.Size = New System.Drawing.Size(100, 20)
        Me.TextBox245.TabIndex = 0
        '
        'Panel185
        '
        Me.Panel185.Controls.Add(Me.TextBox246)
        Me.Panel185.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel185.Location = New System.Drawing.Point(820, 408)
        Me.Panel185.Name = "Panel185"
        Me.Panel185.Size = New System.Drawing.Size(110, 28)
        Me.Panel185.TabIndex = 197
        '
        'TextBox246
        '
        Me.TextBox246.Location = New System.Drawing.Point(4, 3)
        Me.TextBox246.Name = "TextBox246"
        Me.TextBox246.Size = New System.Drawing.Size(100, 20)
        Me.TextBox246.TabIndex = 0
        '
        'Panel186
        '
        Me.Panel186.Controls.Add(Me.TextBox247)
        Me.Panel186.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel186.Location = New System.Drawing.Point(936, 408)
        Me.Panel186.Name = "Panel186"
        Me.Panel186.Size = New System.Drawing.Size(110, 28)
        Me.Panel186.TabIndex = 198
        '
        'TextBox247
        '
        Me.TextBox247.Location = New System.Drawing.Point(4, 3)
        Me.TextBox247.Name = "TextBox247"
        Me.TextBox247.Size = New System.Drawing.Size(100, 20)
        Me.TextBox247.TabIndex = 0
        '
        'Panel187
        '
        Me.Panel187.Controls.Add(Me.TextBox248)
        Me.Panel187.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel187.Location = New System.Drawing.Point(1052, 408)
        Me.Panel187.Name = "Panel187"
        Me.Panel187.Size = New System.Drawing.Size(110, 28)
        Me.Panel187.TabIndex = 199
        '
        'TextBox248
        '
        Me.TextBox248.Location = New System.Drawing.Point(4, 3)
        Me.TextBox248.Name = "TextBox248"
        Me.TextBox248.Size = New System.Drawing.Size(100, 20)
        Me.TextBox248.TabIndex = 0
        '
        'Panel188
        '
        Me.Panel188.Controls.Add(Me.TextBox249)
        Me.Panel188.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel188.Location = New System.Drawing.Point(1168, 408)
        Me.Panel188.Name = "Panel188"
        Me.Panel188.Size = New System.Drawing.Size(110, 28)
        Me.Panel188.TabIndex = 200
        '
        'TextBox249
        '
        Me.TextBox249.Location = New System.Drawing.Point(4, 3)
        Me.TextBox249.Name = "TextBox249"
        Me.TextBox249.Size = New System.Drawing.Size(100, 20)
        Me.TextBox249.TabIndex = 0
        '
        'Panel189
        '
        Me.Panel189.Controls.Add(Me.TextBox254)
        Me.Panel189.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel189.Location = New System.Drawing.Point(8, 442)
        Me.Panel189.Name = "Panel189"
        Me.Panel189.Size = New System.Drawing.Size(110, 28)
        Me.Panel189.TabIndex = 201
        '
        'TextBox254
        '
        Me.TextBox254.Location = New System.Drawing.Point(4, 3)
        Me.TextBox254.Name = "TextBox254"
        Me.TextBox254.Size = New System.Drawing.Size(100, 20)
        Me.TextBox254.TabIndex = 0
        '
        'Panel190
        '
        Me.Panel190.Controls.Add(Me.TextBox250)
        Me.Panel190.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel190.Location = New System.Drawing.Point(124, 442)
        Me.Panel190.Name = "Panel190"
        Me.Panel190.Size = New System.Drawing.Size(110, 28)
        Me.Panel190.TabIndex = 202
        '
        'TextBox250
        '
        Me.TextBox250.Location = New System.Drawing.Point(4, 3)
        Me.TextBox250.Name = "TextBox250"
        Me.TextBox250.Size = New System.Drawing.Size(100, 20)
        Me.TextBox250.TabIndex = 0
        '
        'Panel191
        '
        Me.Panel191.Controls.Add(Me.TextBox251)
        Me.Panel191.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel191.Location = New System.Drawing.Point(240, 442)
        Me.Panel191.Name = "Panel191"
        Me.Panel191.Size = New System.Drawing.Size(110, 28)
        Me.Panel191.TabIndex = 203
        '
        'TextBox251
        '
        Me.TextBox251.Location = New System.Drawing.Point(4, 3)
        Me.TextBox251.Name = "TextBox251"
        Me.TextBox251.Size = New System.Drawing.Size(100, 20)
        Me.TextBox251.TabIndex = 0
        '
        'Panel192
        '
        Me.Panel192.Controls.Add(Me.TextBox252)
        Me.Panel192.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel192.Location = New System.Drawing.Point(356, 442)
        Me.Panel192.Name = "Panel192"
        Me.Panel192.Size = New System.Drawing.Size(110, 28)
        Me.Panel192.TabIndex = 204
        '
        'TextBox252
        '
        Me.TextBox252.Location = New System.Drawing.Point(4, 3)
        Me.TextBox252.Name = "TextBox252"
        Me.TextBox252.Size = New System.Drawing.Size(100, 20)
        Me.TextBox252.TabIndex = 0
        '
        'Panel193
        '
        Me.Panel193.Controls.Add(Me.TextBox253)
        Me.Panel193.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel193.Location = New System.Drawing.Point(472, 442)
        Me.Panel193.Name = "Panel193"
        Me.Panel193.Size = New System.Drawing.Size(110, 28)
        Me.Panel193.TabIndex = 205
        '
        'TextBox253
        '
        Me.TextBox253.Location = New System.Drawing.Point(4, 3)
        Me.TextBox253.Name = "TextBox253"
        Me.TextBox253.Size = New System.Drawing.Size(100, 20)
        Me.TextBox253.TabIndex = 0
        '
        'TextBox255
        '
        Me.TextBox255.Location = New System.Drawing.Point(588, 442)
        Me.TextBox255.Name = "TextBox255"
        Me.TextBox255.Size = New System.Drawing.Size(100, 20)
        Me.TextBox255.TabIndex = 206
        '
        'Panel194
        '
        Me.Panel194.Controls.Add(Me.TextBox256)
        Me.Panel194.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel194.Location = New System.Drawing.Point(694, 442)
        Me.Panel194.Name = "Panel194"
        Me.Panel194.Size = New System.Drawing.Size(110, 28)
        Me.Panel194.TabIndex = 207
        '
        'TextBox256
        '
        Me.TextBox256.Location = New System.Drawing.Point(4, 3)
        Me.TextBox256.Name = "TextBox256"
        Me.TextBox256.Size = New System.Drawing.Size(100, 20)
        Me.TextBox256.TabIndex = 0
        '
        'Panel195
        '
        Me.Panel195.Controls.Add(Me.TextBox257)
        Me.Panel195.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel195.Location = New System.Drawing.Point(810, 442)
        Me.Panel195.Name = "Panel195"
        Me.Panel195.Size = New System.Drawing.Size(110, 28)
        Me.Panel195.TabIndex = 208
        '
        'TextBox257
        '
        Me.TextBox257.Location = New System.Drawing.Point(4, 3)
        Me.TextBox257.Name = "TextBox257"
        Me.TextBox257.Size = New System.Drawing.Size(100, 20)
        Me.TextBox257.TabIndex = 0
        '
        'Panel196
        '
        Me.Panel196.Controls.Add(Me.TextBox258)
        Me.Panel196.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel196.Location = New System.Drawing.Point(926, 442)
        Me.Panel196.Name = "Panel196"
        Me.Panel196.Size = New System.Drawing.Size(110, 28)
        Me.Panel196.TabIndex = 209
        '
        'TextBox258
        '
        Me.TextBox258.Location = New System.Drawing.Point(4, 3)
        Me.TextBox258.Name = "TextBox258"
        Me.TextBox258.Size = New System.Drawing.Size(100, 20)
        Me.TextBox258.TabIndex = 0
        '
        'DateTimePicker20
        '
        Me.DateTimePicker20.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker20.Location = New System.Drawing.Point(236, 8)
        Me.DateTimePicker20.Name = "DateTimePicker20"
        Me.DateTimePicker20.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker20.TabIndex = 3
        Me.DateTimePicker20.Enabled = False
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Location = New System.Drawing.Point(165, 8)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(65, 17)
        Me.CheckBox7.TabIndex = 2
        Me.CheckBox7.Text = "Hasta"
        '
        'TabPage16
        '
        Me.TabPage16.Controls.Add(Me.Panel199)
        Me.TabPage16.Controls.Add(Me.Panel200)
        Me.TabPage16.Controls.Add(Me.Panel205)
        Me.TabPage16.Controls.Add(Me.Panel202)
        Me.TabPage16.Controls.Add(Me.Panel201)
        Me.TabPage16.Controls.Add(Me.Panel198)
        Me.TabPage16.Controls.Add(Me.Panel197)
        Me.TabPage16.Controls.Add(Me.Panel203)
        Me.TabPage16.Controls.Add(Me.Panel204)
        Me.TabPage16.Controls.Add(Me.Panel206)
        Me.TabPage16.Controls.Add(Me.Panel207)
        Me.TabPage16.Controls.Add(Me.SplitContainer2)
        Me.TabPage16.Controls.Add(Me.Panel216)
        Me.TabPage16.Controls.Add(Me.Panel217)
        Me.TabPage16.Controls.Add(Me.Panel218)
        Me.TabPage16.Location = New System.Drawing.Point(4, 22)
        Me.TabPage16.Name = "TabPage16"
        Me.TabPage16.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage16.Size = New System.Drawing.Size(1346, 734)
        Me.TabPage16.TabIndex = 15
        Me.TabPage16.Text = "Improductivos"
        Me.TabPage16.UseVisualStyleBackColor = True
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.DataGridView21)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel208)
        Me.SplitContainer2.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.SplitContainer2.Location = New System.Drawing.Point(8, 112)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Size = New System.Drawing.Size(1330, 614)
        Me.SplitContainer2.SplitterDistance = 665
        Me.SplitContainer2.TabIndex = 11
        '
        'Panel206
        '
        Me.Panel206.Controls.Add(Me.SplitContainer13)
        Me.Panel206.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel206.Location = New System.Drawing.Point(294, 76)
        Me.Panel206.Name = "Panel206"
        Me.Panel206.Size = New System.Drawing.Size(280, 28)
        Me.Panel206.TabIndex = 9
        '
        'SplitContainer13
        '
        Me.SplitContainer13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer13.Name = "SplitContainer13"
        Me.SplitContainer13.Size = New System.Drawing.Size(278, 26)
        Me.SplitContainer13.SplitterDistance = 110
        Me.SplitContainer13.TabIndex = 0
        '
        'Panel203
        '
        Me.Panel203.Controls.Add(Me.SplitContainer10)
        Me.Panel203.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel203.Location = New System.Drawing.Point(866, 42)
        Me.Panel203.Name = "Panel203"
        Me.Panel203.Size = New System.Drawing.Size(280, 28)
        Me.Panel203.TabIndex = 7
        '
        'SplitContainer10
        '
        Me.SplitContainer10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer10.Name = "SplitContainer10"
        Me.SplitContainer10.Size = New System.Drawing.Size(278, 26)
        Me.SplitContainer10.SplitterDistance = 110
        Me.SplitContainer10.TabIndex = 0
        '
        'Panel207
        '
        Me.Panel207.Controls.Add(Me.SplitContainer14)
        Me.Panel207.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel207.Location = New System.Drawing.Point(580, 76)
        Me.Panel207.Name = "Panel207"
        Me.Panel207.Size = New System.Drawing.Size(280, 28)
        Me.Panel207.TabIndex = 10
        '
        'SplitContainer14
        '
        Me.SplitContainer14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer14.Name = "SplitContainer14"
        Me.SplitContainer14.Size = New System.Drawing.Size(278, 26)
        Me.SplitContainer14.SplitterDistance = 110
        Me.SplitContainer14.TabIndex = 0
        '
        'Panel204
        '
        Me.Panel204.Controls.Add(Me.SplitContainer11)
        Me.Panel204.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel204.Location = New System.Drawing.Point(8, 76)
        Me.Panel204.Name = "Panel204"
        Me.Panel204.Size = New System.Drawing.Size(280, 28)
        Me.Panel204.TabIndex = 8
        '
        'SplitContainer11
        '
        Me.SplitContainer11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer11.Name = "SplitContainer11"
        Me.SplitContainer11.Size = New System.Drawing.Size(278, 26)
        Me.SplitContainer11.SplitterDistance = 110
        Me.SplitContainer11.TabIndex = 0
        '
        'Panel205
        '
        Me.Panel205.Controls.Add(Me.SplitContainer12)
        Me.Panel205.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel205.Location = New System.Drawing.Point(580, 8)
        Me.Panel205.Name = "Panel205"
        Me.Panel205.Size = New System.Drawing.Size(280, 28)
        Me.Panel205.TabIndex = 2
        '
        'SplitContainer12
        '
        Me.SplitContainer12.Panel1.Controls.Add(Me.Button43)
        Me.SplitContainer12.Panel2.Controls.Add(Me.ComboBox9)
        Me.SplitContainer12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer12.Name = "SplitContainer12"
        Me.SplitContainer12.Size = New System.Drawing.Size(278, 26)
        Me.SplitContainer12.SplitterDistance = 110
        Me.SplitContainer12.TabIndex = 0
        '
        'Button43
        '
        Me.Button43.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button43.Name = "Button43"
        Me.Button43.TabIndex = 0
        Me.Button43.Text = "Nº OT"
        Me.Button43.UseVisualStyleBackColor = True
        '
        'ComboBox9
        '
        Me.ComboBox9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox9.Name = "ComboBox9"
        Me.ComboBox9.TabIndex = 0
        '
        'Panel200
        '
        Me.Panel200.Controls.Add(Me.SplitContainer7)
        Me.Panel200.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel200.Location = New System.Drawing.Point(294, 8)
        Me.Panel200.Name = "Panel200"
        Me.Panel200.Size = New System.Drawing.Size(280, 28)
        Me.Panel200.TabIndex = 1
        '
        'SplitContainer7
        '
        Me.SplitContainer7.Panel1.Controls.Add(Me.Button42)
        Me.SplitContainer7.Panel2.Controls.Add(Me.ComboBox8)
        Me.SplitContainer7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer7.Name = "SplitContainer7"
        Me.SplitContainer7.Size = New System.Drawing.Size(278, 26)
        Me.SplitContainer7.SplitterDistance = 110
        Me.SplitContainer7.TabIndex = 0
        '
        'Button42
        '
        Me.Button42.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button42.Name = "Button42"
        Me.Button42.TabIndex = 0
        Me.Button42.Text = "Cod. improductivo"
        Me.Button42.UseVisualStyleBackColor = True
        '
        'ComboBox8
        '
        Me.ComboBox8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox8.TabIndex = 0
        '
        'Panel199
        '
        Me.Panel199.Controls.Add(Me.SplitContainer6)
        Me.Panel199.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel199.Location = New System.Drawing.Point(8, 8)
        Me.Panel199.Name = "Panel199"
        Me.Panel199.Size = New System.Drawing.Size(280, 28)
        Me.Panel199.TabIndex = 0
        '
        'SplitContainer6
        '
        Me.SplitContainer6.Panel1.Controls.Add(Me.Button39)
        Me.SplitContainer6.Panel2.Controls.Add(Me.ComboBox7)
        Me.SplitContainer6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer6.Name = "SplitContainer6"
        Me.SplitContainer6.Size = New System.Drawing.Size(278, 26)
        Me.SplitContainer6.SplitterDistance = 110
        Me.SplitContainer6.TabIndex = 0
        '
        'Button39
        '
        Me.Button39.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button39.Name = "Button39"
        Me.Button39.TabIndex = 0
        Me.Button39.Text = "Empleado"
        Me.Button39.UseVisualStyleBackColor = True
        '
        'ComboBox7
        '
        Me.ComboBox7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox7.TabIndex = 0
        '
        'Panel201
        '
        Me.Panel201.Controls.Add(Me.SplitContainer8)
        Me.Panel201.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel201.Location = New System.Drawing.Point(8, 42)
        Me.Panel201.Name = "Panel201"
        Me.Panel201.Size = New System.Drawing.Size(280, 28)
        Me.Panel201.TabIndex = 4
        Me.Panel201.Visible = False
        '
        'SplitContainer8
        '
        Me.SplitContainer8.Panel1.Controls.Add(Me.Button41)
        Me.SplitContainer8.Panel2.Controls.Add(Me.DateTimePicker22)
        Me.SplitContainer8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer8.Name = "SplitContainer8"
        Me.SplitContainer8.Size = New System.Drawing.Size(278, 26)
        Me.SplitContainer8.SplitterDistance = 110
        Me.SplitContainer8.TabIndex = 0
        '
        'Button41
        '
        Me.Button41.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button41.Name = "Button41"
        Me.Button41.TabIndex = 0
        Me.Button41.Text = "Fin periodo"
        Me.Button41.UseVisualStyleBackColor = True
        '
        'DateTimePicker22
        '
        Me.DateTimePicker22.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DateTimePicker22.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker22.Name = "DateTimePicker22"
        Me.DateTimePicker22.TabIndex = 0
        '
        'Panel198
        '
        Me.Panel198.Controls.Add(Me.SplitContainer5)
        Me.Panel198.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel198.Location = New System.Drawing.Point(294, 42)
        Me.Panel198.Name = "Panel198"
        Me.Panel198.Size = New System.Drawing.Size(280, 28)
        Me.Panel198.TabIndex = 5
        '
        'SplitContainer5
        '
        Me.SplitContainer5.Panel1.Controls.Add(Me.Button38)
        Me.SplitContainer5.Panel2.Controls.Add(Me.TextBox259)
        Me.SplitContainer5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer5.Name = "SplitContainer5"
        Me.SplitContainer5.Size = New System.Drawing.Size(278, 26)
        Me.SplitContainer5.SplitterDistance = 110
        Me.SplitContainer5.TabIndex = 0
        '
        'Button38
        '
        Me.Button38.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button38.Name = "Button38"
        Me.Button38.TabIndex = 0
        Me.Button38.Text = "Top"
        Me.Button38.UseVisualStyleBackColor = True
        '
        'TextBox259
        '
        Me.TextBox259.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox259.Name = "TextBox259"
        Me.TextBox259.TabIndex = 0
        '
        'Panel202
        '
        Me.Panel202.Controls.Add(Me.SplitContainer9)
        Me.Panel202.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel202.Location = New System.Drawing.Point(866, 8)
        Me.Panel202.Name = "Panel202"
        Me.Panel202.Size = New System.Drawing.Size(280, 28)
        Me.Panel202.TabIndex = 3
        '
        'SplitContainer9
        '
        Me.SplitContainer9.Panel1.Controls.Add(Me.Button40)
        Me.SplitContainer9.Panel2.Controls.Add(Me.DateTimePicker21)
        Me.SplitContainer9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer9.Name = "SplitContainer9"
        Me.SplitContainer9.Size = New System.Drawing.Size(278, 26)
        Me.SplitContainer9.SplitterDistance = 110
        Me.SplitContainer9.TabIndex = 0
        '
        'Button40
        '
        Me.Button40.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button40.Name = "Button40"
        Me.Button40.TabIndex = 0
        Me.Button40.Text = "Periodo"
        Me.Button40.UseVisualStyleBackColor = True
        '
        'DateTimePicker21
        '
        Me.DateTimePicker21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DateTimePicker21.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker21.Name = "DateTimePicker21"
        Me.DateTimePicker21.TabIndex = 0
        '
        'Panel197
        '
        Me.Panel197.Controls.Add(Me.SplitContainer4)
        Me.Panel197.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel197.Location = New System.Drawing.Point(580, 42)
        Me.Panel197.Name = "Panel197"
        Me.Panel197.Size = New System.Drawing.Size(280, 28)
        Me.Panel197.TabIndex = 6
        '
        'SplitContainer4
        '
        Me.SplitContainer4.Panel1.Controls.Add(Me.Button44)
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.Name = "SplitContainer4"
        Me.SplitContainer4.Size = New System.Drawing.Size(278, 26)
        Me.SplitContainer4.SplitterDistance = 110
        Me.SplitContainer4.TabIndex = 0
        '
        'Button44
        '
        Me.Button44.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button44.Name = "Button44"
        Me.Button44.TabIndex = 0
        Me.Button44.Text = "Consultar"
        Me.Button44.UseVisualStyleBackColor = True
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Size = New System.Drawing.Size(322, 144)
        Me.SplitContainer3.SplitterDistance = 161
        Me.SplitContainer3.TabIndex = 0
        '
        'DataGridView21
        '
        Me.DataGridView21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView21.AllowUserToAddRows = False
        Me.DataGridView21.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView21.Name = "DataGridView21"
        Me.DataGridView21.TabIndex = 0
        '
        'Panel208
        '
        Me.Panel208.Controls.Add(Me.SplitContainer15)
        Me.Panel208.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel208.AutoScroll = True
        Me.Panel208.Name = "Panel208"
        Me.Panel208.TabIndex = 0
        '
        'SplitContainer15
        '
        Me.SplitContainer15.Panel1.Controls.Add(Me.Panel209)
        Me.SplitContainer15.Panel1.Controls.Add(Me.Label101)
        Me.SplitContainer15.Panel1.Controls.Add(Me.TextBox260)
        Me.SplitContainer15.Panel1.Controls.Add(Me.Label103)
        Me.SplitContainer15.Panel1.Controls.Add(Me.TextBox261)
        Me.SplitContainer15.Panel1.Controls.Add(Me.Label104)
        Me.SplitContainer15.Panel1.Controls.Add(Me.TextBox262)
        Me.SplitContainer15.Panel1.Controls.Add(Me.Label105)
        Me.SplitContainer15.Panel1.Controls.Add(Me.TextBox263)
        Me.SplitContainer15.Panel1.Controls.Add(Me.Button45)
        Me.SplitContainer15.Panel1.Controls.Add(Me.Button46)
        Me.SplitContainer15.Panel1.Controls.Add(Me.Button47)
        Me.SplitContainer15.Panel2.Controls.Add(Me.SplitContainer16)
        Me.SplitContainer15.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.SplitContainer15.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer15.Location = New System.Drawing.Point(8, 8)
        Me.SplitContainer15.Name = "SplitContainer15"
        Me.SplitContainer15.Size = New System.Drawing.Size(645, 598)
        Me.SplitContainer15.SplitterDistance = 299
        Me.SplitContainer15.TabIndex = 0
        '
        'SplitContainer16
        '
        Me.SplitContainer16.Panel1.Controls.Add(Me.ComboBox10)
        Me.SplitContainer16.Panel1.Controls.Add(Me.ComboBox11)
        Me.SplitContainer16.Panel1.Controls.Add(Me.ComboBox13)
        Me.SplitContainer16.Panel1.Controls.Add(Me.ComboBox14)
        Me.SplitContainer16.Panel1.Controls.Add(Me.ComboBox15)
        Me.SplitContainer16.Panel1.Controls.Add(Me.ComboBox16)
        Me.SplitContainer16.Panel1.Controls.Add(Me.ComboBox18)
        Me.SplitContainer16.Panel1.Controls.Add(Me.DateTimePicker25)
        Me.SplitContainer16.Panel1.Controls.Add(Me.DateTimePicker26)
        Me.SplitContainer16.Panel2.Controls.Add(Me.SplitContainer17)
        Me.SplitContainer16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer16.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer16.Name = "SplitContainer16"
        Me.SplitContainer16.Size = New System.Drawing.Size(645, 295)
        Me.SplitContainer16.SplitterDistance = 147
        Me.SplitContainer16.TabIndex = 0
        '
        'Panel209
        '
        Me.Panel209.Controls.Add(Me.RadioButton68)
        Me.Panel209.Controls.Add(Me.RadioButton69)
        Me.Panel209.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel209.Location = New System.Drawing.Point(8, 8)
        Me.Panel209.Name = "Panel209"
        Me.Panel209.Size = New System.Drawing.Size(111, 26)
        Me.Panel209.TabIndex = 0
        '
        'RadioButton68
        '
        Me.RadioButton68.AutoSize = True
        Me.RadioButton68.Location = New System.Drawing.Point(4, 5)
        Me.RadioButton68.Name = "RadioButton68"
        Me.RadioButton68.Size = New System.Drawing.Size(44, 17)
        Me.RadioButton68.TabIndex = 0
        Me.RadioButton68.TabStop = True
        Me.RadioButton68.Text = "Hr"
        Me.RadioButton68.Checked = True
        '
        'RadioButton69
        '
        Me.RadioButton69.AutoSize = True
        Me.RadioButton69.Location = New System.Drawing.Point(54, 5)
        Me.RadioButton69.Name = "RadioButton69"
        Me.RadioButton69.Size = New System.Drawing.Size(51, 17)
        Me.RadioButton69.TabIndex = 1
        Me.RadioButton69.TabStop = True
        Me.RadioButton69.Text = "Hcl"
        '
        'SplitContainer17
        '
        Me.SplitContainer17.Panel1.Controls.Add(Me.SplitContainer3)
        Me.SplitContainer17.Panel2.Controls.Add(Me.SplitContainer18)
        Me.SplitContainer17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer17.Name = "SplitContainer17"
        Me.SplitContainer17.Size = New System.Drawing.Size(645, 144)
        Me.SplitContainer17.SplitterDistance = 322
        Me.SplitContainer17.TabIndex = 0
        '
        'SplitContainer18
        '
        Me.SplitContainer18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer18.Name = "SplitContainer18"
        Me.SplitContainer18.Size = New System.Drawing.Size(319, 144)
        Me.SplitContainer18.SplitterDistance = 159
        Me.SplitContainer18.TabIndex = 0
        '
        'Button45
        '
        Me.Button45.Location = New System.Drawing.Point(172, 40)
        Me.Button45.Name = "Button45"
        Me.Button45.Size = New System.Drawing.Size(75, 25)
        Me.Button45.TabIndex = 9
        Me.Button45.Text = "Aceptar"
        Me.Button45.UseVisualStyleBackColor = True
        '
        'Label101
        '
        Me.Label101.AutoSize = True
        Me.Label101.Location = New System.Drawing.Point(125, 8)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(24, 17)
        Me.Label101.TabIndex = 1
        Me.Label101.Text = "Hr"
        '
        'TextBox260
        '
        Me.TextBox260.Location = New System.Drawing.Point(155, 8)
        Me.TextBox260.Name = "TextBox260"
        Me.TextBox260.Size = New System.Drawing.Size(100, 20)
        Me.TextBox260.TabIndex = 2
        '
        'Label103
        '
        Me.Label103.AutoSize = True
        Me.Label103.Location = New System.Drawing.Point(261, 8)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(31, 17)
        Me.Label103.TabIndex = 3
        Me.Label103.Text = "Hcl"
        '
        'TextBox261
        '
        Me.TextBox261.Location = New System.Drawing.Point(298, 8)
        Me.TextBox261.Name = "TextBox261"
        Me.TextBox261.Size = New System.Drawing.Size(100, 20)
        Me.TextBox261.TabIndex = 4
        '
        'ComboBox11
        '
        Me.ComboBox11.Location = New System.Drawing.Point(194, 8)
        Me.ComboBox11.Name = "ComboBox11"
        Me.ComboBox11.Size = New System.Drawing.Size(180, 21)
        Me.ComboBox11.TabIndex = 1
        '
        'ComboBox10
        '
        Me.ComboBox10.Location = New System.Drawing.Point(8, 8)
        Me.ComboBox10.Name = "ComboBox10"
        Me.ComboBox10.Size = New System.Drawing.Size(180, 21)
        Me.ComboBox10.TabIndex = 0
        '
        'Label105
        '
        Me.Label105.AutoSize = True
        Me.Label105.Location = New System.Drawing.Point(8, 40)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(52, 17)
        Me.Label105.TabIndex = 7
        Me.Label105.Text = "Precio"
        '
        'TextBox263
        '
        Me.TextBox263.Location = New System.Drawing.Point(66, 40)
        Me.TextBox263.Name = "TextBox263"
        Me.TextBox263.Size = New System.Drawing.Size(100, 20)
        Me.TextBox263.TabIndex = 8
        '
        'Label104
        '
        Me.Label104.AutoSize = True
        Me.Label104.Location = New System.Drawing.Point(404, 8)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(59, 17)
        Me.Label104.TabIndex = 5
        Me.Label104.Text = "Importe"
        '
        'TextBox262
        '
        Me.TextBox262.Location = New System.Drawing.Point(469, 8)
        Me.TextBox262.Name = "TextBox262"
        Me.TextBox262.Size = New System.Drawing.Size(100, 20)
        Me.TextBox262.TabIndex = 6
        '
        'Button47
        '
        Me.Button47.Location = New System.Drawing.Point(334, 40)
        Me.Button47.Name = "Button47"
        Me.Button47.Size = New System.Drawing.Size(76, 25)
        Me.Button47.TabIndex = 11
        Me.Button47.Text = "Eliminar"
        Me.Button47.UseVisualStyleBackColor = True
        '
        'Button46
        '
        Me.Button46.Location = New System.Drawing.Point(253, 40)
        Me.Button46.Name = "Button46"
        Me.Button46.Size = New System.Drawing.Size(75, 25)
        Me.Button46.TabIndex = 10
        Me.Button46.Text = "Nuevo"
        Me.Button46.UseVisualStyleBackColor = True
        '
        'DateTimePicker26
        '
        Me.DateTimePicker26.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker26.Location = New System.Drawing.Point(300, 62)
        Me.DateTimePicker26.Name = "DateTimePicker26"
        Me.DateTimePicker26.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker26.TabIndex = 8
        '
        'DateTimePicker25
        '
        Me.DateTimePicker25.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker25.Location = New System.Drawing.Point(194, 62)
        Me.DateTimePicker25.Name = "DateTimePicker25"
        Me.DateTimePicker25.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker25.TabIndex = 7
        '
        'ComboBox13
        '
        Me.ComboBox13.Location = New System.Drawing.Point(380, 8)
        Me.ComboBox13.Name = "ComboBox13"
        Me.ComboBox13.Size = New System.Drawing.Size(180, 21)
        Me.ComboBox13.TabIndex = 2
        '
        'ComboBox14
        '
        Me.ComboBox14.Location = New System.Drawing.Point(8, 35)
        Me.ComboBox14.Name = "ComboBox14"
        Me.ComboBox14.Size = New System.Drawing.Size(180, 21)
        Me.ComboBox14.TabIndex = 3
        '
        'ComboBox15
        '
        Me.ComboBox15.Location = New System.Drawing.Point(194, 35)
        Me.ComboBox15.Name = "ComboBox15"
        Me.ComboBox15.Size = New System.Drawing.Size(180, 21)
        Me.ComboBox15.TabIndex = 4
        '
        'ComboBox18
        '
        Me.ComboBox18.Location = New System.Drawing.Point(8, 62)
        Me.ComboBox18.Name = "ComboBox18"
        Me.ComboBox18.Size = New System.Drawing.Size(180, 21)
        Me.ComboBox18.TabIndex = 6
        '
        'ComboBox16
        '
        Me.ComboBox16.Location = New System.Drawing.Point(380, 35)
        Me.ComboBox16.Name = "ComboBox16"
        Me.ComboBox16.Size = New System.Drawing.Size(180, 21)
        Me.ComboBox16.TabIndex = 5
        '
        'Panel210
        '
        Me.Panel210.Controls.Add(Me.RadioButton70)
        Me.Panel210.Controls.Add(Me.RadioButton71)
        Me.Panel210.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel210.Location = New System.Drawing.Point(1008, 8)
        Me.Panel210.Name = "Panel210"
        Me.Panel210.Size = New System.Drawing.Size(286, 26)
        Me.Panel210.TabIndex = 7
        '
        'RadioButton70
        '
        Me.RadioButton70.AutoSize = True
        Me.RadioButton70.Location = New System.Drawing.Point(4, 5)
        Me.RadioButton70.Name = "RadioButton70"
        Me.RadioButton70.Size = New System.Drawing.Size(135, 17)
        Me.RadioButton70.TabIndex = 0
        Me.RadioButton70.TabStop = True
        Me.RadioButton70.Text = "Ver Descripción"
        Me.RadioButton70.Checked = True
        '
        'RadioButton71
        '
        Me.RadioButton71.AutoSize = True
        Me.RadioButton71.Location = New System.Drawing.Point(145, 5)
        Me.RadioButton71.Name = "RadioButton71"
        Me.RadioButton71.Size = New System.Drawing.Size(135, 17)
        Me.RadioButton71.TabIndex = 1
        Me.RadioButton71.TabStop = True
        Me.RadioButton71.Text = "Sin Descripción"
        '
        'Panel211
        '
        Me.Panel211.Controls.Add(Me.RadioButton72)
        Me.Panel211.Controls.Add(Me.RadioButton73)
        Me.Panel211.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel211.Location = New System.Drawing.Point(986, 40)
        Me.Panel211.Name = "Panel211"
        Me.Panel211.Size = New System.Drawing.Size(111, 26)
        Me.Panel211.TabIndex = 7
        '
        'RadioButton72
        '
        Me.RadioButton72.AutoSize = True
        Me.RadioButton72.Location = New System.Drawing.Point(4, 5)
        Me.RadioButton72.Name = "RadioButton72"
        Me.RadioButton72.Size = New System.Drawing.Size(44, 17)
        Me.RadioButton72.TabIndex = 0
        Me.RadioButton72.TabStop = True
        Me.RadioButton72.Text = "Hr"
        Me.RadioButton72.Checked = True
        '
        'RadioButton73
        '
        Me.RadioButton73.AutoSize = True
        Me.RadioButton73.Location = New System.Drawing.Point(54, 5)
        Me.RadioButton73.Name = "RadioButton73"
        Me.RadioButton73.Size = New System.Drawing.Size(51, 17)
        Me.RadioButton73.TabIndex = 1
        Me.RadioButton73.TabStop = True
        Me.RadioButton73.Text = "Hcl"
        '
        'Panel212
        '
        Me.Panel212.Controls.Add(Me.Button48)
        Me.Panel212.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel212.Location = New System.Drawing.Point(572, 8)
        Me.Panel212.Name = "Panel212"
        Me.Panel212.Size = New System.Drawing.Size(107, 33)
        Me.Panel212.TabIndex = 5
        '
        'Button48
        '
        Me.Button48.Location = New System.Drawing.Point(4, 3)
        Me.Button48.Name = "Button48"
        Me.Button48.Size = New System.Drawing.Size(97, 25)
        Me.Button48.TabIndex = 0
        Me.Button48.Text = "Incidencias"
        Me.Button48.UseVisualStyleBackColor = True
        '
        'Panel213
        '
        Me.Panel213.Controls.Add(Me.RadioButton75)
        Me.Panel213.Controls.Add(Me.RadioButton74)
        Me.Panel213.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel213.Location = New System.Drawing.Point(685, 8)
        Me.Panel213.Name = "Panel213"
        Me.Panel213.Size = New System.Drawing.Size(320, 26)
        Me.Panel213.TabIndex = 6
        '
        'RadioButton74
        '
        Me.RadioButton74.AutoSize = True
        Me.RadioButton74.Location = New System.Drawing.Point(75, 5)
        Me.RadioButton74.Name = "RadioButton74"
        Me.RadioButton74.Size = New System.Drawing.Size(72, 17)
        Me.RadioButton74.TabIndex = 1
        Me.RadioButton74.TabStop = True
        Me.RadioButton74.Text = "Asunto"
        '
        'RadioButton75
        '
        Me.RadioButton75.AutoSize = True
        Me.RadioButton75.Location = New System.Drawing.Point(4, 5)
        Me.RadioButton75.Name = "RadioButton75"
        Me.RadioButton75.Size = New System.Drawing.Size(65, 17)
        Me.RadioButton75.TabIndex = 0
        Me.RadioButton75.TabStop = True
        Me.RadioButton75.Text = "Todos"
        Me.RadioButton75.Checked = True
        '
        'Panel214
        '
        Me.Panel214.Controls.Add(Me.RadioButton76)
        Me.Panel214.Controls.Add(Me.RadioButton77)
        Me.Panel214.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel214.Location = New System.Drawing.Point(230, 40)
        Me.Panel214.Name = "Panel214"
        Me.Panel214.Size = New System.Drawing.Size(174, 26)
        Me.Panel214.TabIndex = 8
        '
        'RadioButton76
        '
        Me.RadioButton76.AutoSize = True
        Me.RadioButton76.Location = New System.Drawing.Point(4, 5)
        Me.RadioButton76.Name = "RadioButton76"
        Me.RadioButton76.Size = New System.Drawing.Size(79, 17)
        Me.RadioButton76.TabIndex = 0
        Me.RadioButton76.TabStop = True
        Me.RadioButton76.Text = "Mensual"
        Me.RadioButton76.Checked = True
        '
        'RadioButton77
        '
        Me.RadioButton77.AutoSize = True
        Me.RadioButton77.Location = New System.Drawing.Point(89, 5)
        Me.RadioButton77.Name = "RadioButton77"
        Me.RadioButton77.Size = New System.Drawing.Size(79, 17)
        Me.RadioButton77.TabIndex = 1
        Me.RadioButton77.TabStop = True
        Me.RadioButton77.Text = "Semanal"
        '
        'Panel215
        '
        Me.Panel215.Controls.Add(Me.RadioButton78)
        Me.Panel215.Controls.Add(Me.RadioButton79)
        Me.Panel215.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel215.Location = New System.Drawing.Point(8, 40)
        Me.Panel215.Name = "Panel215"
        Me.Panel215.Size = New System.Drawing.Size(216, 26)
        Me.Panel215.TabIndex = 6
        '
        'RadioButton78
        '
        Me.RadioButton78.AutoSize = True
        Me.RadioButton78.Location = New System.Drawing.Point(4, 5)
        Me.RadioButton78.Name = "RadioButton78"
        Me.RadioButton78.Size = New System.Drawing.Size(93, 17)
        Me.RadioButton78.TabIndex = 0
        Me.RadioButton78.TabStop = True
        Me.RadioButton78.Text = "Ejecutado"
        Me.RadioButton78.Checked = True
        '
        'RadioButton79
        '
        Me.RadioButton79.AutoSize = True
        Me.RadioButton79.Location = New System.Drawing.Point(103, 5)
        Me.RadioButton79.Name = "RadioButton79"
        Me.RadioButton79.Size = New System.Drawing.Size(107, 17)
        Me.RadioButton79.TabIndex = 1
        Me.RadioButton79.TabStop = True
        Me.RadioButton79.Text = "Certificado"
        '
        'Panel216
        '
        Me.Panel216.Controls.Add(Me.TextBox264)
        Me.Panel216.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel216.Location = New System.Drawing.Point(866, 76)
        Me.Panel216.Name = "Panel216"
        Me.Panel216.Size = New System.Drawing.Size(110, 28)
        Me.Panel216.TabIndex = 12
        '
        'TextBox264
        '
        Me.TextBox264.Location = New System.Drawing.Point(4, 3)
        Me.TextBox264.Name = "TextBox264"
        Me.TextBox264.Size = New System.Drawing.Size(100, 20)
        Me.TextBox264.TabIndex = 0
        '
        'Panel217
        '
        Me.Panel217.Controls.Add(Me.TextBox265)
        Me.Panel217.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel217.Location = New System.Drawing.Point(982, 76)
        Me.Panel217.Name = "Panel217"
        Me.Panel217.Size = New System.Drawing.Size(110, 28)
        Me.Panel217.TabIndex = 13
        '
        'TextBox265
        '
        Me.TextBox265.Location = New System.Drawing.Point(4, 3)
        Me.TextBox265.Name = "TextBox265"
        Me.TextBox265.Size = New System.Drawing.Size(100, 20)
        Me.TextBox265.TabIndex = 0
        '
        'Panel218
        '
        Me.Panel218.Controls.Add(Me.TextBox266)
        Me.Panel218.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel218.Location = New System.Drawing.Point(1098, 76)
        Me.Panel218.Name = "Panel218"
        Me.Panel218.Size = New System.Drawing.Size(110, 28)
        Me.Panel218.TabIndex = 14
        '
        'TextBox266
        '
        Me.TextBox266.Location = New System.Drawing.Point(4, 3)
        Me.TextBox266.Name = "TextBox266"
        Me.TextBox266.Size = New System.Drawing.Size(100, 20)
        Me.TextBox266.TabIndex = 0
        '
        'Panel219
        '
        Me.Panel219.Controls.Add(Me.RadioButton80)
        Me.Panel219.Controls.Add(Me.RadioButton81)
        Me.Panel219.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel219.Location = New System.Drawing.Point(347, 40)
        Me.Panel219.Name = "Panel219"
        Me.Panel219.Size = New System.Drawing.Size(202, 26)
        Me.Panel219.TabIndex = 8
        '
        'RadioButton80
        '
        Me.RadioButton80.AutoSize = True
        Me.RadioButton80.Location = New System.Drawing.Point(4, 5)
        Me.RadioButton80.Name = "RadioButton80"
        Me.RadioButton80.Size = New System.Drawing.Size(93, 17)
        Me.RadioButton80.TabIndex = 0
        Me.RadioButton80.TabStop = True
        Me.RadioButton80.Text = "Con Nº OT"
        Me.RadioButton80.Checked = True
        '
        'RadioButton81
        '
        Me.RadioButton81.AutoSize = True
        Me.RadioButton81.Location = New System.Drawing.Point(103, 5)
        Me.RadioButton81.Name = "RadioButton81"
        Me.RadioButton81.Size = New System.Drawing.Size(93, 17)
        Me.RadioButton81.TabIndex = 1
        Me.RadioButton81.TabStop = True
        Me.RadioButton81.Text = "Sin Nº OT"
        '
        'TabPage17
        '
        Me.TabPage17.Controls.Add(Me.Label106)
        Me.TabPage17.Controls.Add(Me.TextBox267)
        Me.TabPage17.Controls.Add(Me.Label117)
        Me.TabPage17.Controls.Add(Me.ComboBox12)
        Me.TabPage17.Controls.Add(Me.Label118)
        Me.TabPage17.Controls.Add(Me.ComboBox19)
        Me.TabPage17.Controls.Add(Me.Label119)
        Me.TabPage17.Controls.Add(Me.DateTimePicker23)
        Me.TabPage17.Controls.Add(Me.DateTimePicker24)
        Me.TabPage17.Controls.Add(Me.Button71)
        Me.TabPage17.Controls.Add(Me.TableLayoutPanel1)
        Me.TabPage17.Controls.Add(Me.SplitContainer19)
        Me.TabPage17.Controls.Add(Me.Panel1)
        Me.TabPage17.Location = New System.Drawing.Point(4, 22)
        Me.TabPage17.Name = "TabPage17"
        Me.TabPage17.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage17.Size = New System.Drawing.Size(1346, 734)
        Me.TabPage17.TabIndex = 16
        Me.TabPage17.Text = "Partes presencia"
        Me.TabPage17.UseVisualStyleBackColor = True
        '
        'SplitContainer19
        '
        Me.SplitContainer19.Panel1.Controls.Add(Me.DataGridView22)
        Me.SplitContainer19.Panel2.Controls.Add(Me.SplitContainer20)
        Me.SplitContainer19.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.SplitContainer19.Location = New System.Drawing.Point(8, 145)
        Me.SplitContainer19.Name = "SplitContainer19"
        Me.SplitContainer19.Size = New System.Drawing.Size(1330, 581)
        Me.SplitContainer19.SplitterDistance = 665
        Me.SplitContainer19.TabIndex = 11
        '
        'SplitContainer20
        '
        Me.SplitContainer20.Panel1.Controls.Add(Me.DataGridView23)
        Me.SplitContainer20.Panel2.Controls.Add(Me.SplitContainer21)
        Me.SplitContainer20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer20.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer20.Name = "SplitContainer20"
        Me.SplitContainer20.Size = New System.Drawing.Size(661, 581)
        Me.SplitContainer20.SplitterDistance = 290
        Me.SplitContainer20.TabIndex = 0
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 10
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0F))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0F))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0F))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0F))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0F))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0F))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0F))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0F))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0F))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0F))
        Me.TableLayoutPanel1.Controls.Add(Me.Button49, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button59, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button69, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button79, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button50, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button60, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button70, 6, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button54, 7, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button64, 8, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button74, 9, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button75, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Button56, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Button68, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Button77, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Button78, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Button66, 5, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Button76, 6, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Button57, 7, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Button67, 8, 1)
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(8, 39)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1330, 66)
        Me.TableLayoutPanel1.TabIndex = 10
        '
        'Button79
        '
        Me.Button79.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button79.Name = "Button79"
        Me.Button79.TabIndex = 3
        Me.Button79.Text = "Terminado"
        Me.Button79.UseVisualStyleBackColor = True
        '
        'Button78
        '
        Me.Button78.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button78.Name = "Button78"
        Me.Button78.TabIndex = 14
        Me.Button78.Text = "Informe OT"
        Me.Button78.UseVisualStyleBackColor = True
        '
        'Button77
        '
        Me.Button77.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button77.Name = "Button77"
        Me.Button77.TabIndex = 13
        Me.Button77.Text = "Imprimir por día"
        Me.Button77.UseVisualStyleBackColor = True
        '
        'Button76
        '
        Me.Button76.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button76.Name = "Button76"
        Me.Button76.TabIndex = 16
        Me.Button76.Text = "Importar certificaciones"
        Me.Button76.UseVisualStyleBackColor = True
        '
        'Button75
        '
        Me.Button75.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button75.Name = "Button75"
        Me.Button75.TabIndex = 10
        Me.Button75.Text = "Recuperar partes"
        Me.Button75.UseVisualStyleBackColor = True
        '
        'Button74
        '
        Me.Button74.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button74.Name = "Button74"
        Me.Button74.TabIndex = 9
        Me.Button74.Text = "Sin parte"
        Me.Button74.UseVisualStyleBackColor = True
        '
        'Button70
        '
        Me.Button70.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button70.Name = "Button70"
        Me.Button70.TabIndex = 6
        Me.Button70.Text = "Fecha fin"
        Me.Button70.UseVisualStyleBackColor = True
        '
        'Button69
        '
        Me.Button69.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button69.Name = "Button69"
        Me.Button69.TabIndex = 2
        Me.Button69.Text = "Pte. aceptación"
        Me.Button69.UseVisualStyleBackColor = True
        '
        'Button68
        '
        Me.Button68.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button68.Name = "Button68"
        Me.Button68.TabIndex = 12
        Me.Button68.Text = "Resumen horas día"
        Me.Button68.UseVisualStyleBackColor = True
        '
        'Button67
        '
        Me.Button67.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button67.Name = "Button67"
        Me.Button67.TabIndex = 18
        Me.Button67.Enabled = False
        Me.Button67.Text = ""
        Me.Button67.UseVisualStyleBackColor = True
        '
        'Button66
        '
        Me.Button66.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button66.Name = "Button66"
        Me.Button66.TabIndex = 15
        Me.Button66.Text = "Casar certificaciones"
        Me.Button66.UseVisualStyleBackColor = True
        '
        'Button64
        '
        Me.Button64.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button64.Name = "Button64"
        Me.Button64.TabIndex = 8
        Me.Button64.Text = "Filtro parte"
        Me.Button64.UseVisualStyleBackColor = True
        '
        'Button60
        '
        Me.Button60.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button60.Name = "Button60"
        Me.Button60.TabIndex = 5
        Me.Button60.Text = "Certificado"
        Me.Button60.UseVisualStyleBackColor = True
        '
        'Button59
        '
        Me.Button59.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button59.Name = "Button59"
        Me.Button59.TabIndex = 1
        Me.Button59.Text = "Aceptado"
        Me.Button59.UseVisualStyleBackColor = True
        '
        'Button57
        '
        Me.Button57.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button57.Name = "Button57"
        Me.Button57.TabIndex = 17
        Me.Button57.Enabled = False
        Me.Button57.Text = ""
        Me.Button57.UseVisualStyleBackColor = True
        '
        'Button56
        '
        Me.Button56.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button56.Name = "Button56"
        Me.Button56.TabIndex = 11
        Me.Button56.Text = "Importar partes"
        Me.Button56.UseVisualStyleBackColor = True
        '
        'Button54
        '
        Me.Button54.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button54.Name = "Button54"
        Me.Button54.TabIndex = 7
        Me.Button54.Text = "Filtro OT"
        Me.Button54.UseVisualStyleBackColor = True
        '
        'Button50
        '
        Me.Button50.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button50.Name = "Button50"
        Me.Button50.TabIndex = 4
        Me.Button50.Text = "Línea"
        Me.Button50.UseVisualStyleBackColor = True
        '
        'Button49
        '
        Me.Button49.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button49.Name = "Button49"
        Me.Button49.TabIndex = 0
        Me.Button49.Text = "Todos"
        Me.Button49.UseVisualStyleBackColor = True
        '
        'DataGridView22
        '
        Me.DataGridView22.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView22.AllowUserToAddRows = False
        Me.DataGridView22.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView22.Name = "DataGridView22"
        Me.DataGridView22.TabIndex = 0
        '
        'DateTimePicker23
        '
        Me.DateTimePicker23.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker23.Location = New System.Drawing.Point(753, 8)
        Me.DateTimePicker23.Name = "DateTimePicker23"
        Me.DateTimePicker23.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker23.TabIndex = 7
        '
        'Button71
        '
        Me.Button71.Location = New System.Drawing.Point(965, 8)
        Me.Button71.Name = "Button71"
        Me.Button71.Size = New System.Drawing.Size(111, 25)
        Me.Button71.TabIndex = 9
        Me.Button71.Text = "Fecha trabajo"
        Me.Button71.UseVisualStyleBackColor = True
        '
        'DateTimePicker24
        '
        Me.DateTimePicker24.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker24.Location = New System.Drawing.Point(859, 8)
        Me.DateTimePicker24.Name = "DateTimePicker24"
        Me.DateTimePicker24.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker24.TabIndex = 8
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'SplitContainer21
        '
        Me.SplitContainer21.Panel1.Controls.Add(Me.TableLayoutPanel3)
        Me.SplitContainer21.Panel2.Controls.Add(Me.SplitContainer22)
        Me.SplitContainer21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer21.Name = "SplitContainer21"
        Me.SplitContainer21.Size = New System.Drawing.Size(661, 287)
        Me.SplitContainer21.SplitterDistance = 330
        Me.SplitContainer21.TabIndex = 0
        '
        'SplitContainer23
        '
        Me.SplitContainer23.Panel1.Controls.Add(Me.TableLayoutPanel2)
        Me.SplitContainer23.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer23.Name = "SplitContainer23"
        Me.SplitContainer23.Size = New System.Drawing.Size(327, 140)
        Me.SplitContainer23.SplitterDistance = 163
        Me.SplitContainer23.TabIndex = 0
        '
        'DataGridView24
        '
        Me.DataGridView24.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView24.AllowUserToAddRows = False
        Me.DataGridView24.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView24.Name = "DataGridView24"
        Me.DataGridView24.TabIndex = 0
        '
        'SplitContainer22
        '
        Me.SplitContainer22.Panel1.Controls.Add(Me.DataGridView24)
        Me.SplitContainer22.Panel2.Controls.Add(Me.SplitContainer23)
        Me.SplitContainer22.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer22.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer22.Name = "SplitContainer22"
        Me.SplitContainer22.Size = New System.Drawing.Size(327, 287)
        Me.SplitContainer22.SplitterDistance = 143
        Me.SplitContainer22.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0F))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0F))
        Me.TableLayoutPanel2.Controls.Add(Me.Label107, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox269, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label108, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox270, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label109, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox271, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label110, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox272, 1, 3)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.RowCount = 4
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'DataGridView23
        '
        Me.DataGridView23.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView23.AllowUserToAddRows = False
        Me.DataGridView23.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView23.Name = "DataGridView23"
        Me.DataGridView23.TabIndex = 0
        '
        'Label106
        '
        Me.Label106.AutoSize = True
        Me.Label106.Location = New System.Drawing.Point(8, 8)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(52, 17)
        Me.Label106.TabIndex = 0
        Me.Label106.Text = "Partes"
        '
        'TextBox267
        '
        Me.TextBox267.Location = New System.Drawing.Point(66, 8)
        Me.TextBox267.Name = "TextBox267"
        Me.TextBox267.Size = New System.Drawing.Size(100, 20)
        Me.TextBox267.TabIndex = 1
        '
        'ComboBox12
        '
        Me.ComboBox12.Location = New System.Drawing.Point(202, 8)
        Me.ComboBox12.Name = "ComboBox12"
        Me.ComboBox12.Size = New System.Drawing.Size(180, 21)
        Me.ComboBox12.TabIndex = 3
        '
        'ComboBox19
        '
        Me.ComboBox19.Location = New System.Drawing.Point(509, 8)
        Me.ComboBox19.Name = "ComboBox19"
        Me.ComboBox19.Size = New System.Drawing.Size(180, 21)
        Me.ComboBox19.TabIndex = 5
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0F))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0F))
        Me.TableLayoutPanel3.Controls.Add(Me.Label116, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBox268, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label111, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBox273, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label112, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBox274, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Label113, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBox275, 1, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.Label114, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBox276, 1, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.Label115, 0, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBox277, 1, 5)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.RowCount = 6
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'Label116
        '
        Me.Label116.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(45, 17)
        Me.Label116.TabIndex = 0
        Me.Label116.Text = "Total"
        '
        'TextBox268
        '
        Me.TextBox268.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox268.Name = "TextBox268"
        Me.TextBox268.TabIndex = 1
        '
        'Label107
        '
        Me.Label107.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(52, 17)
        Me.Label107.TabIndex = 0
        Me.Label107.Text = "Terminados"
        '
        'Label109
        '
        Me.Label109.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(31, 17)
        Me.Label109.TabIndex = 1
        Me.Label109.Text = "Pte. aceptación"
        '
        'Label108
        '
        Me.Label108.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(24, 17)
        Me.Label108.TabIndex = 2
        Me.Label108.Text = "Aceptados"
        '
        'Label110
        '
        Me.Label110.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(59, 17)
        Me.Label110.TabIndex = 3
        Me.Label110.Text = "Rechazados"
        '
        'Label111
        '
        Me.Label111.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(73, 17)
        Me.Label111.TabIndex = 2
        Me.Label111.Text = "Aceptados"
        '
        'Label112
        '
        Me.Label112.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(115, 17)
        Me.Label112.TabIndex = 3
        Me.Label112.Text = "Pte. aceptación"
        '
        'Label113
        '
        Me.Label113.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(80, 17)
        Me.Label113.TabIndex = 4
        Me.Label113.Text = "Terminados"
        '
        'Label114
        '
        Me.Label114.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(94, 17)
        Me.Label114.TabIndex = 5
        Me.Label114.Text = "Certificados"
        '
        'Label115
        '
        Me.Label115.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(73, 17)
        Me.Label115.TabIndex = 6
        Me.Label115.Text = "Sin parte"
        '
        'TextBox269
        '
        Me.TextBox269.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox269.Name = "TextBox269"
        Me.TextBox269.TabIndex = 4
        '
        'TextBox270
        '
        Me.TextBox270.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox270.Name = "TextBox270"
        Me.TextBox270.TabIndex = 5
        '
        'TextBox271
        '
        Me.TextBox271.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox271.Name = "TextBox271"
        Me.TextBox271.TabIndex = 6
        '
        'TextBox272
        '
        Me.TextBox272.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox272.Name = "TextBox272"
        Me.TextBox272.TabIndex = 7
        '
        'TextBox273
        '
        Me.TextBox273.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox273.Name = "TextBox273"
        Me.TextBox273.TabIndex = 7
        '
        'TextBox274
        '
        Me.TextBox274.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox274.Name = "TextBox274"
        Me.TextBox274.TabIndex = 8
        '
        'TextBox275
        '
        Me.TextBox275.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox275.Name = "TextBox275"
        Me.TextBox275.TabIndex = 9
        '
        'TextBox276
        '
        Me.TextBox276.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox276.Name = "TextBox276"
        Me.TextBox276.TabIndex = 10
        '
        'TextBox277
        '
        Me.TextBox277.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox277.Name = "TextBox277"
        Me.TextBox277.TabIndex = 11
        '
        'TextBox279
        '
        Me.TextBox279.Location = New System.Drawing.Point(1079, 104)
        Me.TextBox279.Name = "TextBox279"
        Me.TextBox279.Size = New System.Drawing.Size(100, 20)
        Me.TextBox279.TabIndex = 30
        '
        'TextBox278
        '
        Me.TextBox278.Location = New System.Drawing.Point(973, 104)
        Me.TextBox278.Name = "TextBox278"
        Me.TextBox278.Size = New System.Drawing.Size(100, 20)
        Me.TextBox278.TabIndex = 29
        '
        'Panel220
        '
        Me.Panel220.Controls.Add(Me.RadioButton25)
        Me.Panel220.Controls.Add(Me.RadioButton26)
        Me.Panel220.Controls.Add(Me.RadioButton31)
        Me.Panel220.Controls.Add(Me.RadioButton84)
        Me.Panel220.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel220.Location = New System.Drawing.Point(8, 40)
        Me.Panel220.Name = "Panel220"
        Me.Panel220.Size = New System.Drawing.Size(862, 26)
        Me.Panel220.TabIndex = 5
        '
        'Panel221
        '
        Me.Panel221.Controls.Add(Me.RadioButton82)
        Me.Panel221.Controls.Add(Me.RadioButton83)
        Me.Panel221.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel221.Location = New System.Drawing.Point(1103, 40)
        Me.Panel221.Name = "Panel221"
        Me.Panel221.Size = New System.Drawing.Size(216, 26)
        Me.Panel221.TabIndex = 8
        '
        'RadioButton82
        '
        Me.RadioButton82.AutoSize = True
        Me.RadioButton82.Location = New System.Drawing.Point(4, 5)
        Me.RadioButton82.Name = "RadioButton82"
        Me.RadioButton82.Size = New System.Drawing.Size(142, 17)
        Me.RadioButton82.TabIndex = 0
        Me.RadioButton82.TabStop = True
        Me.RadioButton82.Text = "Solo Certificado"
        Me.RadioButton82.Checked = True
        '
        'RadioButton83
        '
        Me.RadioButton83.AutoSize = True
        Me.RadioButton83.Location = New System.Drawing.Point(152, 5)
        Me.RadioButton83.Name = "RadioButton83"
        Me.RadioButton83.Size = New System.Drawing.Size(58, 17)
        Me.RadioButton83.TabIndex = 1
        Me.RadioButton83.TabStop = True
        Me.RadioButton83.Text = "Todo"
        '
        'Label119
        '
        Me.Label119.AutoSize = True
        Me.Label119.Location = New System.Drawing.Point(695, 8)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(52, 17)
        Me.Label119.TabIndex = 6
        Me.Label119.Text = "Fechas"
        '
        'Label118
        '
        Me.Label118.AutoSize = True
        Me.Label118.Location = New System.Drawing.Point(388, 8)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(115, 17)
        Me.Label118.TabIndex = 4
        Me.Label118.Text = "Parte presencia"
        '
        'Label117
        '
        Me.Label117.AutoSize = True
        Me.Label117.Location = New System.Drawing.Point(172, 8)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(24, 17)
        Me.Label117.TabIndex = 2
        Me.Label117.Text = "OT"
        '
        'Panel1
        '
        Me.Panel1.Location = New System.Drawing.Point(8, 111)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(110, 26)
        Me.Panel1.TabIndex = 12
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Panel2.AutoScroll = True
        Me.Panel2.Location = New System.Drawing.Point(8, 75)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1330, 651)
        Me.Panel2.TabIndex = 6
        '
        'Button51
        '
        Me.Button51.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Button51.Location = New System.Drawing.Point(1240, 4)
        Me.Button51.Name = "Button51"
        Me.Button51.Size = New System.Drawing.Size(110, 25)
        Me.Button51.TabIndex = 15
        Me.Button51.Text = "Rendimientos"
        Me.Button51.UseVisualStyleBackColor = True
        '
        'Button52
        '
        Me.Button52.Location = New System.Drawing.Point(541, 40)
        Me.Button52.Name = "Button52"
        Me.Button52.Size = New System.Drawing.Size(132, 25)
        Me.Button52.TabIndex = 12
        Me.Button52.Text = "Trabajos por día"
        Me.Button52.UseVisualStyleBackColor = True
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.Location = New System.Drawing.Point(181, 72)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(156, 17)
        Me.CheckBox8.TabIndex = 10
        Me.CheckBox8.Text = "Solo OT con líneas"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(8, 8)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(24, 17)
        Me.Label40.TabIndex = 0
        Me.Label40.Text = "OT"
        '
        'Button53
        '
        Me.Button53.Location = New System.Drawing.Point(679, 40)
        Me.Button53.Name = "Button53"
        Me.Button53.Size = New System.Drawing.Size(237, 25)
        Me.Button53.TabIndex = 13
        Me.Button53.Text = "Diferencia producción/ejecutado"
        Me.Button53.UseVisualStyleBackColor = True
        '
        'Button55
        '
        Me.Button55.Location = New System.Drawing.Point(300, 8)
        Me.Button55.Name = "Button55"
        Me.Button55.Size = New System.Drawing.Size(160, 25)
        Me.Button55.TabIndex = 1
        Me.Button55.Text = "Exportar desglose OT"
        Me.Button55.UseVisualStyleBackColor = True
        '
        'TextBox281
        '
        Me.TextBox281.Location = New System.Drawing.Point(1174, 129)
        Me.TextBox281.Name = "TextBox281"
        Me.TextBox281.Size = New System.Drawing.Size(100, 20)
        Me.TextBox281.TabIndex = 30
        '
        'TextBox280
        '
        Me.TextBox280.Location = New System.Drawing.Point(1068, 129)
        Me.TextBox280.Name = "TextBox280"
        Me.TextBox280.Size = New System.Drawing.Size(100, 20)
        Me.TextBox280.TabIndex = 29
        '
        'RadioButton84
        '
        Me.RadioButton84.AutoSize = True
        Me.RadioButton84.Location = New System.Drawing.Point(665, 5)
        Me.RadioButton84.Name = "RadioButton84"
        Me.RadioButton84.Size = New System.Drawing.Size(191, 17)
        Me.RadioButton84.TabIndex = 3
        Me.RadioButton84.TabStop = True
        Me.RadioButton84.Text = "Datos por Fecha Trabajo"
        '
        'TabPage18
        '
        Me.TabPage18.Controls.Add(Me.Label40)
        Me.TabPage18.Controls.Add(Me.cb_mot_not_nueva)
        Me.TabPage18.Controls.Add(Me.bt_mot_supervisor)
        Me.TabPage18.Controls.Add(Me.cb_mot_supervisor)
        Me.TabPage18.Controls.Add(Me.bt_mot_subasunto)
        Me.TabPage18.Controls.Add(Me.cb_mot_subasunto)
        Me.TabPage18.Controls.Add(Me.bt_mot_jefe_equipo)
        Me.TabPage18.Controls.Add(Me.cb_mot_jefe_equipo)
        Me.TabPage18.Controls.Add(Me.bt_mot_modificar)
        Me.TabPage18.Controls.Add(Me.Button58)
        Me.TabPage18.Controls.Add(Me.dtg_lineas_modificar)
        Me.TabPage18.Location = New System.Drawing.Point(4, 22)
        Me.TabPage18.Name = "TabPage18"
        Me.TabPage18.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage18.Size = New System.Drawing.Size(1346, 734)
        Me.TabPage18.TabIndex = 17
        Me.TabPage18.Text = "Modificar OT"
        Me.TabPage18.UseVisualStyleBackColor = True
        '
        'bt_mot_modificar
        '
        Me.bt_mot_modificar.Location = New System.Drawing.Point(1070, 8)
        Me.bt_mot_modificar.Name = "bt_mot_modificar"
        Me.bt_mot_modificar.Size = New System.Drawing.Size(83, 25)
        Me.bt_mot_modificar.TabIndex = 8
        Me.bt_mot_modificar.Text = "Modificar"
        Me.bt_mot_modificar.UseVisualStyleBackColor = True
        '
        'bt_mot_supervisor
        '
        Me.bt_mot_supervisor.Location = New System.Drawing.Point(224, 8)
        Me.bt_mot_supervisor.Name = "bt_mot_supervisor"
        Me.bt_mot_supervisor.Size = New System.Drawing.Size(90, 25)
        Me.bt_mot_supervisor.TabIndex = 2
        Me.bt_mot_supervisor.Text = "Supervisor"
        Me.bt_mot_supervisor.UseVisualStyleBackColor = True
        '
        'cb_mot_supervisor
        '
        Me.cb_mot_supervisor.Location = New System.Drawing.Point(320, 8)
        Me.cb_mot_supervisor.Name = "cb_mot_supervisor"
        Me.cb_mot_supervisor.Size = New System.Drawing.Size(180, 21)
        Me.cb_mot_supervisor.TabIndex = 3
        '
        'bt_mot_subasunto
        '
        Me.bt_mot_subasunto.Location = New System.Drawing.Point(506, 8)
        Me.bt_mot_subasunto.Name = "bt_mot_subasunto"
        Me.bt_mot_subasunto.Size = New System.Drawing.Size(83, 25)
        Me.bt_mot_subasunto.TabIndex = 4
        Me.bt_mot_subasunto.Text = "Subasunto"
        Me.bt_mot_subasunto.UseVisualStyleBackColor = True
        '
        'cb_mot_subasunto
        '
        Me.cb_mot_subasunto.Location = New System.Drawing.Point(595, 8)
        Me.cb_mot_subasunto.Name = "cb_mot_subasunto"
        Me.cb_mot_subasunto.Size = New System.Drawing.Size(180, 21)
        Me.cb_mot_subasunto.TabIndex = 5
        '
        'bt_mot_jefe_equipo
        '
        Me.bt_mot_jefe_equipo.Location = New System.Drawing.Point(781, 8)
        Me.bt_mot_jefe_equipo.Name = "bt_mot_jefe_equipo"
        Me.bt_mot_jefe_equipo.Size = New System.Drawing.Size(97, 25)
        Me.bt_mot_jefe_equipo.TabIndex = 6
        Me.bt_mot_jefe_equipo.Text = "Jefe equipo"
        Me.bt_mot_jefe_equipo.UseVisualStyleBackColor = True
        '
        'cb_mot_jefe_equipo
        '
        Me.cb_mot_jefe_equipo.Location = New System.Drawing.Point(884, 8)
        Me.cb_mot_jefe_equipo.Name = "cb_mot_jefe_equipo"
        Me.cb_mot_jefe_equipo.Size = New System.Drawing.Size(180, 21)
        Me.cb_mot_jefe_equipo.TabIndex = 7
        '
        'cb_mot_not_nueva
        '
        Me.cb_mot_not_nueva.Location = New System.Drawing.Point(38, 8)
        Me.cb_mot_not_nueva.Name = "cb_mot_not_nueva"
        Me.cb_mot_not_nueva.Size = New System.Drawing.Size(180, 21)
        Me.cb_mot_not_nueva.TabIndex = 1
        '
        'Button58
        '
        Me.Button58.Location = New System.Drawing.Point(1159, 8)
        Me.Button58.Name = "Button58"
        Me.Button58.Size = New System.Drawing.Size(76, 25)
        Me.Button58.TabIndex = 9
        Me.Button58.Text = "Cancelar"
        Me.Button58.UseVisualStyleBackColor = True
        '
        'dtg_lineas_modificar
        '
        Me.dtg_lineas_modificar.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dtg_lineas_modificar.AllowUserToAddRows = False
        Me.dtg_lineas_modificar.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtg_lineas_modificar.Location = New System.Drawing.Point(8, 41)
        Me.dtg_lineas_modificar.Name = "dtg_lineas_modificar"
        Me.dtg_lineas_modificar.Size = New System.Drawing.Size(1330, 685)
        Me.dtg_lineas_modificar.TabIndex = 10
        Me.dtg_lineas_modificar.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dtg_lineas_modificar.MultiSelect = True
        '
        'Label126
        '
        Me.Label126.AutoSize = True
        Me.Label126.Location = New System.Drawing.Point(622, 65)
        Me.Label126.Name = "Label126"
        Me.Label126.Size = New System.Drawing.Size(80, 17)
        Me.Label126.TabIndex = 37
        Me.Label126.Text = "Cybenor"
        '
        'Label125
        '
        Me.Label125.AutoSize = True
        Me.Label125.Location = New System.Drawing.Point(592, 65)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(66, 17)
        Me.Label125.TabIndex = 36
        Me.Label125.Text = "Hr"
        '
        'Label124
        '
        Me.Label124.AutoSize = True
        Me.Label124.Location = New System.Drawing.Point(513, 65)
        Me.Label124.Name = "Label124"
        Me.Label124.Size = New System.Drawing.Size(31, 17)
        Me.Label124.TabIndex = 35
        Me.Label124.Text = "Hcl grabar"
        '
        'Label123
        '
        Me.Label123.AutoSize = True
        Me.Label123.Location = New System.Drawing.Point(483, 65)
        Me.Label123.Name = "Label123"
        Me.Label123.Size = New System.Drawing.Size(24, 17)
        Me.Label123.TabIndex = 34
        Me.Label123.Text = "Hcl"
        '
        'Label122
        '
        Me.Label122.AutoSize = True
        Me.Label122.Location = New System.Drawing.Point(8, 65)
        Me.Label122.Name = "Label122"
        Me.Label122.Size = New System.Drawing.Size(45, 17)
        Me.Label122.TabIndex = 29
        Me.Label122.Text = "Mes"
        '
        'TextBox290
        '
        Me.TextBox290.Location = New System.Drawing.Point(59, 65)
        Me.TextBox290.Name = "TextBox290"
        Me.TextBox290.Size = New System.Drawing.Size(100, 20)
        Me.TextBox290.TabIndex = 30
        '
        'TextBox291
        '
        Me.TextBox291.Location = New System.Drawing.Point(165, 65)
        Me.TextBox291.Name = "TextBox291"
        Me.TextBox291.Size = New System.Drawing.Size(100, 20)
        Me.TextBox291.TabIndex = 31
        '
        'TextBox292
        '
        Me.TextBox292.Location = New System.Drawing.Point(271, 65)
        Me.TextBox292.Name = "TextBox292"
        Me.TextBox292.Size = New System.Drawing.Size(100, 20)
        Me.TextBox292.TabIndex = 32
        '
        'TextBox293
        '
        Me.TextBox293.Location = New System.Drawing.Point(377, 65)
        Me.TextBox293.Name = "TextBox293"
        Me.TextBox293.Size = New System.Drawing.Size(100, 20)
        Me.TextBox293.TabIndex = 33
        '
        'Label121
        '
        Me.Label121.AutoSize = True
        Me.Label121.Location = New System.Drawing.Point(825, 39)
        Me.Label121.Name = "Label121"
        Me.Label121.Size = New System.Drawing.Size(52, 17)
        Me.Label121.TabIndex = 24
        Me.Label121.Text = "Todo"
        '
        'TextBox286
        '
        Me.TextBox286.Location = New System.Drawing.Point(883, 39)
        Me.TextBox286.Name = "TextBox286"
        Me.TextBox286.Size = New System.Drawing.Size(100, 20)
        Me.TextBox286.TabIndex = 25
        '
        'TextBox287
        '
        Me.TextBox287.Location = New System.Drawing.Point(989, 39)
        Me.TextBox287.Name = "TextBox287"
        Me.TextBox287.Size = New System.Drawing.Size(100, 20)
        Me.TextBox287.TabIndex = 26
        '
        'TextBox288
        '
        Me.TextBox288.Location = New System.Drawing.Point(1095, 39)
        Me.TextBox288.Name = "TextBox288"
        Me.TextBox288.Size = New System.Drawing.Size(100, 20)
        Me.TextBox288.TabIndex = 27
        '
        'TextBox289
        '
        Me.TextBox289.Location = New System.Drawing.Point(1201, 39)
        Me.TextBox289.Name = "TextBox289"
        Me.TextBox289.Size = New System.Drawing.Size(100, 20)
        Me.TextBox289.TabIndex = 28
        '
        'Label120
        '
        Me.Label120.AutoSize = True
        Me.Label120.Location = New System.Drawing.Point(343, 39)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(52, 17)
        Me.Label120.TabIndex = 19
        Me.Label120.Text = "Actual"
        '
        'TextBox282
        '
        Me.TextBox282.Location = New System.Drawing.Point(401, 39)
        Me.TextBox282.Name = "TextBox282"
        Me.TextBox282.Size = New System.Drawing.Size(100, 20)
        Me.TextBox282.TabIndex = 20
        '
        'TextBox283
        '
        Me.TextBox283.Location = New System.Drawing.Point(507, 39)
        Me.TextBox283.Name = "TextBox283"
        Me.TextBox283.Size = New System.Drawing.Size(100, 20)
        Me.TextBox283.TabIndex = 21
        '
        'TextBox284
        '
        Me.TextBox284.Location = New System.Drawing.Point(613, 39)
        Me.TextBox284.Name = "TextBox284"
        Me.TextBox284.Size = New System.Drawing.Size(100, 20)
        Me.TextBox284.TabIndex = 22
        '
        'TextBox285
        '
        Me.TextBox285.Location = New System.Drawing.Point(719, 39)
        Me.TextBox285.Name = "TextBox285"
        Me.TextBox285.Size = New System.Drawing.Size(100, 20)
        Me.TextBox285.TabIndex = 23
        '
        'Resumen_Asunto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1360, 820)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.Label35)
        Me.Controls.Add(Me.Label46)
        Me.Controls.Add(Me.Label47)
        Me.Controls.Add(Me.Label48)
        Me.Controls.Add(Me.Label49)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Button51)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "Resumen_Asunto"
        Me.Text = "Resumen Asunto"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtg_lineas_modificar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage18.ResumeLayout(False)
        Me.Panel221.ResumeLayout(False)
        Me.Panel220.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.SplitContainer22.Panel1.ResumeLayout(False)
        Me.SplitContainer22.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer22, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer22.ResumeLayout(False)
        Me.SplitContainer23.Panel1.ResumeLayout(False)
        Me.SplitContainer23.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer23, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer23.ResumeLayout(False)
        Me.SplitContainer21.Panel1.ResumeLayout(False)
        Me.SplitContainer21.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer21, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer21.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.SplitContainer20.Panel1.ResumeLayout(False)
        Me.SplitContainer20.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer20, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer20.ResumeLayout(False)
        Me.SplitContainer19.Panel1.ResumeLayout(False)
        Me.SplitContainer19.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer19, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer19.ResumeLayout(False)
        Me.TabPage17.ResumeLayout(False)
        Me.Panel219.ResumeLayout(False)
        Me.Panel218.ResumeLayout(False)
        Me.Panel217.ResumeLayout(False)
        Me.Panel216.ResumeLayout(False)
        Me.Panel215.ResumeLayout(False)
        Me.Panel214.ResumeLayout(False)
        Me.Panel213.ResumeLayout(False)
        Me.Panel212.ResumeLayout(False)
        Me.Panel211.ResumeLayout(False)
        Me.Panel210.ResumeLayout(False)
        Me.SplitContainer18.Panel1.ResumeLayout(False)
        Me.SplitContainer18.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer18, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer18.ResumeLayout(False)
        Me.SplitContainer17.Panel1.ResumeLayout(False)
        Me.SplitContainer17.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer17, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer17.ResumeLayout(False)
        Me.Panel209.ResumeLayout(False)
        Me.SplitContainer16.Panel1.ResumeLayout(False)
        Me.SplitContainer16.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer16, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer16.ResumeLayout(False)
        Me.SplitContainer15.Panel1.ResumeLayout(False)
        Me.SplitContainer15.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer15, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer15.ResumeLayout(False)
        Me.Panel208.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4.ResumeLayout(False)
        Me.Panel197.ResumeLayout(False)
        Me.SplitContainer9.Panel1.ResumeLayout(False)
        Me.SplitContainer9.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer9.ResumeLayout(False)
        Me.Panel202.ResumeLayout(False)
        Me.SplitContainer5.Panel1.ResumeLayout(False)
        Me.SplitContainer5.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer5.ResumeLayout(False)
        Me.Panel198.ResumeLayout(False)
        Me.SplitContainer8.Panel1.ResumeLayout(False)
        Me.SplitContainer8.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer8.ResumeLayout(False)
        Me.Panel201.ResumeLayout(False)
        Me.SplitContainer6.Panel1.ResumeLayout(False)
        Me.SplitContainer6.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer6.ResumeLayout(False)
        Me.Panel199.ResumeLayout(False)
        Me.SplitContainer7.Panel1.ResumeLayout(False)
        Me.SplitContainer7.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer7.ResumeLayout(False)
        Me.Panel200.ResumeLayout(False)
        Me.SplitContainer12.Panel1.ResumeLayout(False)
        Me.SplitContainer12.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer12, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer12.ResumeLayout(False)
        Me.Panel205.ResumeLayout(False)
        Me.SplitContainer11.Panel1.ResumeLayout(False)
        Me.SplitContainer11.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer11.ResumeLayout(False)
        Me.Panel204.ResumeLayout(False)
        Me.SplitContainer14.Panel1.ResumeLayout(False)
        Me.SplitContainer14.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer14, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer14.ResumeLayout(False)
        Me.Panel207.ResumeLayout(False)
        Me.SplitContainer10.Panel1.ResumeLayout(False)
        Me.SplitContainer10.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer10.ResumeLayout(False)
        Me.Panel203.ResumeLayout(False)
        Me.SplitContainer13.Panel1.ResumeLayout(False)
        Me.SplitContainer13.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer13, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer13.ResumeLayout(False)
        Me.Panel206.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.TabPage16.ResumeLayout(False)
        Me.Panel196.ResumeLayout(False)
        Me.Panel195.ResumeLayout(False)
        Me.Panel194.ResumeLayout(False)
        Me.Panel193.ResumeLayout(False)
        Me.Panel192.ResumeLayout(False)
        Me.Panel191.ResumeLayout(False)
        Me.Panel190.ResumeLayout(False)
        Me.Panel189.ResumeLayout(False)
        Me.Panel188.ResumeLayout(False)
        Me.Panel187.ResumeLayout(False)
        Me.Panel186.ResumeLayout(False)
        Me.Panel185.ResumeLayout(False)
        Me.Panel184.ResumeLayout(False)
        Me.Panel183.ResumeLayout(False)
        Me.Panel182.ResumeLayout(False)
        Me.Panel181.ResumeLayout(False)
        Me.Panel180.ResumeLayout(False)
        Me.Panel179.ResumeLayout(False)
        Me.Panel178.ResumeLayout(False)
        Me.Panel176.ResumeLayout(False)
        Me.Panel175.ResumeLayout(False)
        Me.Panel174.ResumeLayout(False)
        Me.Panel173.ResumeLayout(False)
        Me.Panel172.ResumeLayout(False)
        Me.Panel171.ResumeLayout(False)
        Me.Panel170.ResumeLayout(False)
        Me.Panel169.ResumeLayout(False)
        Me.Panel168.ResumeLayout(False)
        Me.Panel167.ResumeLayout(False)
        Me.Panel166.ResumeLayout(False)
        Me.Panel165.ResumeLayout(False)
        Me.Panel164.ResumeLayout(False)
        Me.Panel163.ResumeLayout(False)
        Me.Panel162.ResumeLayout(False)
        Me.Panel161.ResumeLayout(False)
        Me.Panel160.ResumeLayout(False)
        Me.Panel159.ResumeLayout(False)
        Me.Panel158.ResumeLayout(False)
        Me.Panel157.ResumeLayout(False)
        Me.Panel156.ResumeLayout(False)
        Me.Panel155.ResumeLayout(False)
        Me.Panel154.ResumeLayout(False)
        Me.Panel120.ResumeLayout(False)
        Me.Panel119.ResumeLayout(False)
        Me.Panel116.ResumeLayout(False)
        Me.Panel153.ResumeLayout(False)
        Me.Panel151.ResumeLayout(False)
        Me.Panel44.ResumeLayout(False)
        Me.Panel61.ResumeLayout(False)
        Me.Panel49.ResumeLayout(False)
        Me.Panel60.ResumeLayout(False)
        Me.Panel45.ResumeLayout(False)
        Me.Panel59.ResumeLayout(False)
        Me.Panel48.ResumeLayout(False)
        Me.Panel58.ResumeLayout(False)
        Me.Panel52.ResumeLayout(False)
        Me.Panel55.ResumeLayout(False)
        Me.Panel51.ResumeLayout(False)
        Me.Panel54.ResumeLayout(False)
        Me.Panel70.ResumeLayout(False)
        Me.Panel69.ResumeLayout(False)
        Me.Panel68.ResumeLayout(False)
        Me.Panel67.ResumeLayout(False)
        Me.Panel64.ResumeLayout(False)
        Me.Panel63.ResumeLayout(False)
        Me.Panel79.ResumeLayout(False)
        Me.Panel78.ResumeLayout(False)
        Me.Panel77.ResumeLayout(False)
        Me.Panel76.ResumeLayout(False)
        Me.Panel73.ResumeLayout(False)
        Me.Panel72.ResumeLayout(False)
        Me.Panel88.ResumeLayout(False)
        Me.Panel87.ResumeLayout(False)
        Me.Panel86.ResumeLayout(False)
        Me.Panel85.ResumeLayout(False)
        Me.Panel82.ResumeLayout(False)
        Me.Panel148.ResumeLayout(False)
        Me.Panel81.ResumeLayout(False)
        Me.Panel147.ResumeLayout(False)
        Me.Panel146.ResumeLayout(False)
        Me.Panel149.ResumeLayout(False)
        Me.Panel92.ResumeLayout(False)
        Me.Panel95.ResumeLayout(False)
        Me.Panel98.ResumeLayout(False)
        Me.Panel101.ResumeLayout(False)
        Me.Panel100.ResumeLayout(False)
        Me.Panel99.ResumeLayout(False)
        Me.Panel104.ResumeLayout(False)
        Me.Panel111.ResumeLayout(False)
        Me.Panel109.ResumeLayout(False)
        Me.Panel122.ResumeLayout(False)
        Me.Panel137.ResumeLayout(False)
        Me.Panel134.ResumeLayout(False)
        Me.Panel129.ResumeLayout(False)
        Me.Panel127.ResumeLayout(False)
        Me.Panel107.ResumeLayout(False)
        Me.Panel143.ResumeLayout(False)
        Me.Panel141.ResumeLayout(False)
        Me.Panel139.ResumeLayout(False)
        Me.Panel133.ResumeLayout(False)
        Me.Panel138.ResumeLayout(False)
        Me.TabPage15.ResumeLayout(False)
        Me.Panel42.ResumeLayout(False)
        Me.Panel36.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.TabPage14.ResumeLayout(False)
        Me.TabPage13.ResumeLayout(False)
        Me.Panel29.ResumeLayout(False)
        Me.Panel27.ResumeLayout(False)
        Me.Panel25.ResumeLayout(False)
        Me.TabPage12.ResumeLayout(False)
        Me.Panel28.ResumeLayout(False)
        Me.TabPage11.ResumeLayout(False)
        Me.Panel26.ResumeLayout(False)
        Me.Panel24.ResumeLayout(False)
        Me.Panel17.ResumeLayout(False)
        Me.Panel19.ResumeLayout(False)
        Me.Panel20.ResumeLayout(False)
        Me.Panel21.ResumeLayout(False)
        Me.Panel22.ResumeLayout(False)
        Me.TabPage10.ResumeLayout(False)
        Me.Panel18.ResumeLayout(False)
        Me.Panel14.ResumeLayout(False)
        Me.Panel16.ResumeLayout(False)
        Me.Panel12.ResumeLayout(False)
        Me.Panel13.ResumeLayout(False)
        Me.Panel15.ResumeLayout(False)
        Me.TabPage9.ResumeLayout(False)
        Me.Panel11.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.TabPage8.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label34 As Label
    Friend WithEvents Label35 As Label
    Friend WithEvents Label46 As Label
    Friend WithEvents Label47 As Label
    Friend WithEvents Label48 As Label
    Friend WithEvents Label49 As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents BindingSource1 As BindingSource
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents DateTimePicker1 As DateTimePicker
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents DataGridView2 As DataGridView
    Friend WithEvents Button1 As Button
    Friend WithEvents TextBox10 As TextBox
    Friend WithEvents TextBox9 As TextBox
    Friend WithEvents TextBox8 As TextBox
    Friend WithEvents TextBox7 As TextBox
    Friend WithEvents TextBox6 As TextBox
    Friend WithEvents TextBox5 As TextBox
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents Button3 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBox11 As TextBox
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents Button5 As Button
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents Label5 As Label
    Friend WithEvents DateTimePicker2 As DateTimePicker
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents TabPage5 As TabPage
    Friend WithEvents Button6 As Button
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents DateTimePicker3 As DateTimePicker
    Friend WithEvents TextBox12 As TextBox
    Friend WithEvents DateTimePicker4 As DateTimePicker
    Friend WithEvents DataGridView3 As DataGridView
    Friend WithEvents RadioButton3 As RadioButton
    Friend WithEvents RadioButton4 As RadioButton
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents Panel3 As Panel
    Friend WithEvents DataGridView4 As DataGridView
End Class
