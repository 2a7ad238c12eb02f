Partial Class norlalor_evolution
    Inherits System.Windows.Forms.Form

    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents Label1 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents Button3 As Button

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.TCmenus = New System.Windows.Forms.TabControl()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.TCInicio = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.BT_asunto = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.TCInicio.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer4.SuspendLayout()
        Me.SuspendLayout()
        '
        'TCmenus
        '
        Me.TCmenus.Dock = System.Windows.Forms.DockStyle.Top
        Me.TCmenus.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.TCmenus.ItemSize = New System.Drawing.Size(140, 22)
        Me.TCmenus.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TCmenus.Location = New System.Drawing.Point(0, 0)
        Me.TCmenus.Name = "TCmenus"
        Me.TCmenus.SelectedIndex = 0
        Me.TCmenus.Size = New System.Drawing.Size(1384, 100)
        Me.TCmenus.TabIndex = 0
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 100)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Panel1.Controls.Add(Me.TCInicio)
        Me.SplitContainer2.Panel2Collapsed = True
        Me.SplitContainer2.Size = New System.Drawing.Size(1384, 761)
        Me.SplitContainer2.SplitterDistance = 900
        Me.SplitContainer2.TabIndex = 1
        '
        'TCInicio
        '
        Me.TCInicio.Controls.Add(Me.TabPage1)
        Me.TCInicio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TCInicio.Location = New System.Drawing.Point(0, 0)
        Me.TCInicio.Name = "TCInicio"
        Me.TCInicio.SelectedIndex = 0
        Me.TCInicio.Size = New System.Drawing.Size(1384, 761)
        Me.TCInicio.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.ComboBox1)
        Me.TabPage1.Controls.Add(Me.BT_asunto)
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Controls.Add(Me.Button2)
        Me.TabPage1.Controls.Add(Me.Button3)
        Me.TabPage1.Controls.Add(Me.SplitContainer4)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(1376, 735)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Tag = 0
        Me.TabPage1.Text = "Inicio"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Asunto"
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Location = New System.Drawing.Point(80, 16)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(300, 21)
        Me.ComboBox1.TabIndex = 1
        '
        'BT_asunto
        '
        Me.BT_asunto.Location = New System.Drawing.Point(400, 12)
        Me.BT_asunto.Name = "BT_asunto"
        Me.BT_asunto.Size = New System.Drawing.Size(200, 28)
        Me.BT_asunto.TabIndex = 2
        Me.BT_asunto.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(80, 50)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(140, 28)
        Me.Button1.TabIndex = 3
        Me.Button1.Tag = 1
        Me.Button1.Text = "Isométricos"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(230, 50)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(140, 28)
        Me.Button2.TabIndex = 4
        Me.Button2.Tag = 2
        Me.Button2.Text = "Circuitos"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(380, 50)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(140, 28)
        Me.Button3.TabIndex = 5
        Me.Button3.Tag = 9
        Me.Button3.Text = "Tramos"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'SplitContainer4
        '
        Me.SplitContainer4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer4.Location = New System.Drawing.Point(0, 90)
        Me.SplitContainer4.Name = "SplitContainer4"
        Me.SplitContainer4.Size = New System.Drawing.Size(1376, 645)
        Me.SplitContainer4.SplitterDistance = 688
        Me.SplitContainer4.TabIndex = 6
        '
        'norlalor_evolution
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1384, 861)
        Me.Controls.Add(Me.SplitContainer2)
        Me.Controls.Add(Me.TCmenus)
        Me.Name = "norlalor_evolution"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Welding Book"
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.TCInicio.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
