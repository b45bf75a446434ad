<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptiuni
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOptiuni))
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.GroupBox17 = New System.Windows.Forms.GroupBox
        Me.CheckBox12 = New System.Windows.Forms.CheckBox
        Me.CheckBox10 = New System.Windows.Forms.CheckBox
        Me.GroupBox16 = New System.Windows.Forms.GroupBox
        Me.GroupBox27 = New System.Windows.Forms.GroupBox
        Me.Label103 = New System.Windows.Forms.Label
        Me.TextBox35 = New System.Windows.Forms.TextBox
        Me.Label109 = New System.Windows.Forms.Label
        Me.Label110 = New System.Windows.Forms.Label
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.Label47 = New System.Windows.Forms.Label
        Me.TextBox73 = New System.Windows.Forms.TextBox
        Me.Label48 = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.TextBox72 = New System.Windows.Forms.TextBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextBox78 = New System.Windows.Forms.TextBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.GroupBox24 = New System.Windows.Forms.GroupBox
        Me.TextBox64 = New System.Windows.Forms.TextBox
        Me.Label143 = New System.Windows.Forms.Label
        Me.TextBox63 = New System.Windows.Forms.TextBox
        Me.Label142 = New System.Windows.Forms.Label
        Me.TextBox62 = New System.Windows.Forms.TextBox
        Me.Label141 = New System.Windows.Forms.Label
        Me.TextBox61 = New System.Windows.Forms.TextBox
        Me.Label140 = New System.Windows.Forms.Label
        Me.TextBox60 = New System.Windows.Forms.TextBox
        Me.Label139 = New System.Windows.Forms.Label
        Me.Label96 = New System.Windows.Forms.Label
        Me.TextBox15 = New System.Windows.Forms.TextBox
        Me.Label97 = New System.Windows.Forms.Label
        Me.Label98 = New System.Windows.Forms.Label
        Me.GroupBox20 = New System.Windows.Forms.GroupBox
        Me.Label77 = New System.Windows.Forms.Label
        Me.TextBox28 = New System.Windows.Forms.TextBox
        Me.Label84 = New System.Windows.Forms.Label
        Me.Label85 = New System.Windows.Forms.Label
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.GroupBox19 = New System.Windows.Forms.GroupBox
        Me.TextBox59 = New System.Windows.Forms.TextBox
        Me.Label138 = New System.Windows.Forms.Label
        Me.Label76 = New System.Windows.Forms.Label
        Me.TextBox22 = New System.Windows.Forms.TextBox
        Me.Label75 = New System.Windows.Forms.Label
        Me.TextBox21 = New System.Windows.Forms.TextBox
        Me.Label74 = New System.Windows.Forms.Label
        Me.TextBox20 = New System.Windows.Forms.TextBox
        Me.Label73 = New System.Windows.Forms.Label
        Me.TextBox19 = New System.Windows.Forms.TextBox
        Me.Label72 = New System.Windows.Forms.Label
        Me.TextBox18 = New System.Windows.Forms.TextBox
        Me.Label71 = New System.Windows.Forms.Label
        Me.TextBox17 = New System.Windows.Forms.TextBox
        Me.Label70 = New System.Windows.Forms.Label
        Me.TextBox16 = New System.Windows.Forms.TextBox
        Me.Label69 = New System.Windows.Forms.Label
        Me.Label68 = New System.Windows.Forms.Label
        Me.GroupBox22 = New System.Windows.Forms.GroupBox
        Me.Label79 = New System.Windows.Forms.Label
        Me.TextBox30 = New System.Windows.Forms.TextBox
        Me.Label90 = New System.Windows.Forms.Label
        Me.TextBox31 = New System.Windows.Forms.TextBox
        Me.Label91 = New System.Windows.Forms.Label
        Me.TextBox32 = New System.Windows.Forms.TextBox
        Me.Label92 = New System.Windows.Forms.Label
        Me.TextBox33 = New System.Windows.Forms.TextBox
        Me.Label93 = New System.Windows.Forms.Label
        Me.TextBox34 = New System.Windows.Forms.TextBox
        Me.Label94 = New System.Windows.Forms.Label
        Me.Label95 = New System.Windows.Forms.Label
        Me.GroupBox33 = New System.Windows.Forms.GroupBox
        Me.Label158 = New System.Windows.Forms.Label
        Me.TextBox77 = New System.Windows.Forms.TextBox
        Me.Label159 = New System.Windows.Forms.Label
        Me.Label160 = New System.Windows.Forms.Label
        Me.GroupBox32 = New System.Windows.Forms.GroupBox
        Me.TextBox65 = New System.Windows.Forms.TextBox
        Me.Label144 = New System.Windows.Forms.Label
        Me.TextBox69 = New System.Windows.Forms.TextBox
        Me.Label148 = New System.Windows.Forms.Label
        Me.Label149 = New System.Windows.Forms.Label
        Me.TextBox70 = New System.Windows.Forms.TextBox
        Me.Label150 = New System.Windows.Forms.Label
        Me.Label151 = New System.Windows.Forms.Label
        Me.GroupBox23 = New System.Windows.Forms.GroupBox
        Me.TextBox58 = New System.Windows.Forms.TextBox
        Me.Label137 = New System.Windows.Forms.Label
        Me.TextBox57 = New System.Windows.Forms.TextBox
        Me.Label136 = New System.Windows.Forms.Label
        Me.TextBox56 = New System.Windows.Forms.TextBox
        Me.Label135 = New System.Windows.Forms.Label
        Me.Label89 = New System.Windows.Forms.Label
        Me.TextBox38 = New System.Windows.Forms.TextBox
        Me.Label100 = New System.Windows.Forms.Label
        Me.Label101 = New System.Windows.Forms.Label
        Me.GroupBox25 = New System.Windows.Forms.GroupBox
        Me.TextBox55 = New System.Windows.Forms.TextBox
        Me.Label134 = New System.Windows.Forms.Label
        Me.TextBox54 = New System.Windows.Forms.TextBox
        Me.Label133 = New System.Windows.Forms.Label
        Me.TextBox53 = New System.Windows.Forms.TextBox
        Me.Label132 = New System.Windows.Forms.Label
        Me.TextBox40 = New System.Windows.Forms.TextBox
        Me.Label131 = New System.Windows.Forms.Label
        Me.Label99 = New System.Windows.Forms.Label
        Me.TextBox52 = New System.Windows.Forms.TextBox
        Me.Label106 = New System.Windows.Forms.Label
        Me.TextBox41 = New System.Windows.Forms.TextBox
        Me.Label107 = New System.Windows.Forms.Label
        Me.Label108 = New System.Windows.Forms.Label
        Me.GroupBox29 = New System.Windows.Forms.GroupBox
        Me.TextBox51 = New System.Windows.Forms.TextBox
        Me.Label130 = New System.Windows.Forms.Label
        Me.Label114 = New System.Windows.Forms.Label
        Me.TextBox39 = New System.Windows.Forms.TextBox
        Me.Label115 = New System.Windows.Forms.Label
        Me.Label116 = New System.Windows.Forms.Label
        Me.GroupBox30 = New System.Windows.Forms.GroupBox
        Me.TextBox50 = New System.Windows.Forms.TextBox
        Me.Label129 = New System.Windows.Forms.Label
        Me.Label117 = New System.Windows.Forms.Label
        Me.TextBox42 = New System.Windows.Forms.TextBox
        Me.Label118 = New System.Windows.Forms.Label
        Me.Label119 = New System.Windows.Forms.Label
        Me.GroupBox28 = New System.Windows.Forms.GroupBox
        Me.TextBox49 = New System.Windows.Forms.TextBox
        Me.Label128 = New System.Windows.Forms.Label
        Me.TextBox48 = New System.Windows.Forms.TextBox
        Me.Label127 = New System.Windows.Forms.Label
        Me.TextBox47 = New System.Windows.Forms.TextBox
        Me.Label126 = New System.Windows.Forms.Label
        Me.TextBox46 = New System.Windows.Forms.TextBox
        Me.Label125 = New System.Windows.Forms.Label
        Me.TextBox45 = New System.Windows.Forms.TextBox
        Me.Label124 = New System.Windows.Forms.Label
        Me.TextBox44 = New System.Windows.Forms.TextBox
        Me.Label123 = New System.Windows.Forms.Label
        Me.Label111 = New System.Windows.Forms.Label
        Me.TextBox37 = New System.Windows.Forms.TextBox
        Me.Label112 = New System.Windows.Forms.Label
        Me.Label113 = New System.Windows.Forms.Label
        Me.GroupBox31 = New System.Windows.Forms.GroupBox
        Me.Label120 = New System.Windows.Forms.Label
        Me.TextBox43 = New System.Windows.Forms.TextBox
        Me.Label121 = New System.Windows.Forms.Label
        Me.Label122 = New System.Windows.Forms.Label
        Me.GroupBox26 = New System.Windows.Forms.GroupBox
        Me.Label102 = New System.Windows.Forms.Label
        Me.TextBox36 = New System.Windows.Forms.TextBox
        Me.Label104 = New System.Windows.Forms.Label
        Me.Label105 = New System.Windows.Forms.Label
        Me.GroupBox21 = New System.Windows.Forms.GroupBox
        Me.Label78 = New System.Windows.Forms.Label
        Me.TextBox23 = New System.Windows.Forms.TextBox
        Me.Label80 = New System.Windows.Forms.Label
        Me.TextBox24 = New System.Windows.Forms.TextBox
        Me.Label81 = New System.Windows.Forms.Label
        Me.TextBox25 = New System.Windows.Forms.TextBox
        Me.Label82 = New System.Windows.Forms.Label
        Me.TextBox26 = New System.Windows.Forms.TextBox
        Me.Label83 = New System.Windows.Forms.Label
        Me.TextBox27 = New System.Windows.Forms.TextBox
        Me.Label86 = New System.Windows.Forms.Label
        Me.TextBox29 = New System.Windows.Forms.TextBox
        Me.Label87 = New System.Windows.Forms.Label
        Me.Label88 = New System.Windows.Forms.Label
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.Label67 = New System.Windows.Forms.Label
        Me.GroupBox18 = New System.Windows.Forms.GroupBox
        Me.Label62 = New System.Windows.Forms.Label
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.CheckBox6 = New System.Windows.Forms.CheckBox
        Me.CheckBox5 = New System.Windows.Forms.CheckBox
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.TextBox71 = New System.Windows.Forms.TextBox
        Me.Label152 = New System.Windows.Forms.Label
        Me.TextBox68 = New System.Windows.Forms.TextBox
        Me.Label147 = New System.Windows.Forms.Label
        Me.TextBox66 = New System.Windows.Forms.TextBox
        Me.Label145 = New System.Windows.Forms.Label
        Me.TextBox67 = New System.Windows.Forms.TextBox
        Me.Label146 = New System.Windows.Forms.Label
        Me.TextBox14 = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.TextBox13 = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.TextBox12 = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.TextBox11 = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.TextBox10 = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.TextBox9 = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.TextBox8 = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.TextBox7 = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.TextBox6 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Button62 = New System.Windows.Forms.Button
        Me.PictureBox48 = New System.Windows.Forms.PictureBox
        Me.Label61 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button14 = New System.Windows.Forms.Button
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Button12 = New System.Windows.Forms.Button
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Button11 = New System.Windows.Forms.Button
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Button10 = New System.Windows.Forms.Button
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Button9 = New System.Windows.Forms.Button
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.picPreview = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.Button61 = New System.Windows.Forms.Button
        Me.Button16 = New System.Windows.Forms.Button
        Me.PictureBox8 = New System.Windows.Forms.PictureBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.Button17 = New System.Windows.Forms.Button
        Me.PictureBox9 = New System.Windows.Forms.PictureBox
        Me.Button18 = New System.Windows.Forms.Button
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.PictureBox10 = New System.Windows.Forms.PictureBox
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.picPiePreview = New System.Windows.Forms.PictureBox
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.CheckBox11 = New System.Windows.Forms.CheckBox
        Me.CheckBox9 = New System.Windows.Forms.CheckBox
        Me.CheckBox8 = New System.Windows.Forms.CheckBox
        Me.CheckBox7 = New System.Windows.Forms.CheckBox
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.Button7 = New System.Windows.Forms.Button
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.CheckBox4 = New System.Windows.Forms.CheckBox
        Me.Button8 = New System.Windows.Forms.Button
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.PictureBox12 = New System.Windows.Forms.PictureBox
        Me.Button29 = New System.Windows.Forms.Button
        Me.PictureBox21 = New System.Windows.Forms.PictureBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.Button30 = New System.Windows.Forms.Button
        Me.PictureBox22 = New System.Windows.Forms.PictureBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.Button31 = New System.Windows.Forms.Button
        Me.PictureBox23 = New System.Windows.Forms.PictureBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.Button32 = New System.Windows.Forms.Button
        Me.PictureBox24 = New System.Windows.Forms.PictureBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.Button33 = New System.Windows.Forms.Button
        Me.PictureBox25 = New System.Windows.Forms.PictureBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.Button34 = New System.Windows.Forms.Button
        Me.PictureBox26 = New System.Windows.Forms.PictureBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.Button35 = New System.Windows.Forms.Button
        Me.PictureBox27 = New System.Windows.Forms.PictureBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.Button36 = New System.Windows.Forms.Button
        Me.PictureBox28 = New System.Windows.Forms.PictureBox
        Me.Label41 = New System.Windows.Forms.Label
        Me.Button37 = New System.Windows.Forms.Button
        Me.PictureBox29 = New System.Windows.Forms.PictureBox
        Me.Label42 = New System.Windows.Forms.Label
        Me.Button38 = New System.Windows.Forms.Button
        Me.PictureBox30 = New System.Windows.Forms.PictureBox
        Me.Label43 = New System.Windows.Forms.Label
        Me.Button39 = New System.Windows.Forms.Button
        Me.PictureBox31 = New System.Windows.Forms.PictureBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.Button40 = New System.Windows.Forms.Button
        Me.Button41 = New System.Windows.Forms.Button
        Me.PictureBox32 = New System.Windows.Forms.PictureBox
        Me.Label45 = New System.Windows.Forms.Label
        Me.TabControl1.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox27.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox24.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.GroupBox22.SuspendLayout()
        Me.GroupBox33.SuspendLayout()
        Me.GroupBox32.SuspendLayout()
        Me.GroupBox23.SuspendLayout()
        Me.GroupBox25.SuspendLayout()
        Me.GroupBox29.SuspendLayout()
        Me.GroupBox30.SuspendLayout()
        Me.GroupBox28.SuspendLayout()
        Me.GroupBox31.SuspendLayout()
        Me.GroupBox26.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.PictureBox48, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.picPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox10.SuspendLayout()
        CType(Me.picPiePreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox32, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'Button1
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button1.Location = New System.Drawing.Point(547, 420)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "Î&nchide"
        Me.Button1.UseVisualStyleBackColor = True
        'Button2
        Me.Button2.Location = New System.Drawing.Point(466, 420)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 0
        Me.Button2.Text = "&Acceptã"
        Me.Button2.UseVisualStyleBackColor = True
        'TabControl1
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.ImageList = Me.ImageList1
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(610, 402)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 2
        'TabPage4
        Me.TabPage4.Controls.Add(Me.GroupBox6)
        Me.TabPage4.ImageIndex = 0
        Me.TabPage4.Location = New System.Drawing.Point(4, 23)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(602, 375)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "General"
        Me.TabPage4.UseVisualStyleBackColor = True
        'GroupBox6
        Me.GroupBox6.Controls.Add(Me.GroupBox17)
        Me.GroupBox6.Controls.Add(Me.GroupBox16)
        Me.GroupBox6.Controls.Add(Me.GroupBox7)
        Me.GroupBox6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox6.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(596, 369)
        Me.GroupBox6.TabIndex = 0
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "General:"
        'GroupBox17
        Me.GroupBox17.Controls.Add(Me.CheckBox12)
        Me.GroupBox17.Controls.Add(Me.CheckBox10)
        Me.GroupBox17.Location = New System.Drawing.Point(330, 19)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(260, 69)
        Me.GroupBox17.TabIndex = 4
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Text = "Numerotare:"
        'CheckBox12
        Me.CheckBox12.AutoSize = True
        Me.CheckBox12.Checked = True
        Me.CheckBox12.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox12.Location = New System.Drawing.Point(6, 42)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Size = New System.Drawing.Size(175, 17)
        Me.CheckBox12.TabIndex = 4
        Me.CheckBox12.Text = "Auto-numeroteazã înregistrãrile."
        Me.CheckBox12.UseVisualStyleBackColor = True
        'CheckBox10
        Me.CheckBox10.AutoSize = True
        Me.CheckBox10.Checked = True
        Me.CheckBox10.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox10.Location = New System.Drawing.Point(6, 19)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(134, 17)
        Me.CheckBox10.TabIndex = 3
        Me.CheckBox10.Text = "Numere curente unice."
        Me.CheckBox10.UseVisualStyleBackColor = True
        'GroupBox16
        Me.GroupBox16.Controls.Add(Me.GroupBox27)
        Me.GroupBox16.Controls.Add(Me.GroupBox13)
        Me.GroupBox16.Controls.Add(Me.GroupBox12)
        Me.GroupBox16.Controls.Add(Me.GroupBox2)
        Me.GroupBox16.Controls.Add(Me.GroupBox24)
        Me.GroupBox16.Controls.Add(Me.GroupBox20)
        Me.GroupBox16.Controls.Add(Me.GroupBox9)
        Me.GroupBox16.Controls.Add(Me.GroupBox11)
        Me.GroupBox16.Controls.Add(Me.GroupBox19)
        Me.GroupBox16.Controls.Add(Me.GroupBox22)
        Me.GroupBox16.Controls.Add(Me.GroupBox33)
        Me.GroupBox16.Controls.Add(Me.GroupBox32)
        Me.GroupBox16.Controls.Add(Me.GroupBox23)
        Me.GroupBox16.Controls.Add(Me.GroupBox25)
        Me.GroupBox16.Controls.Add(Me.GroupBox29)
        Me.GroupBox16.Controls.Add(Me.GroupBox30)
        Me.GroupBox16.Controls.Add(Me.GroupBox28)
        Me.GroupBox16.Controls.Add(Me.GroupBox31)
        Me.GroupBox16.Controls.Add(Me.GroupBox26)
        Me.GroupBox16.Controls.Add(Me.GroupBox21)
        Me.GroupBox16.Controls.Add(Me.ComboBox1)
        Me.GroupBox16.Controls.Add(Me.Label67)
        Me.GroupBox16.Controls.Add(Me.GroupBox18)
        Me.GroupBox16.Location = New System.Drawing.Point(6, 94)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(584, 269)
        Me.GroupBox16.TabIndex = 3
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "Codificare formulare:"
        'GroupBox27
        Me.GroupBox27.Controls.Add(Me.Label103)
        Me.GroupBox27.Controls.Add(Me.TextBox35)
        Me.GroupBox27.Controls.Add(Me.Label109)
        Me.GroupBox27.Controls.Add(Me.Label110)
        Me.GroupBox27.Location = New System.Drawing.Point(6, 40)
        Me.GroupBox27.Name = "GroupBox27"
        Me.GroupBox27.Size = New System.Drawing.Size(572, 223)
        Me.GroupBox27.TabIndex = 18
        Me.GroupBox27.TabStop = False
        Me.GroupBox27.Text = "8.2.1 Satisfactia clientului"
        Me.GroupBox27.Visible = False
        'Label103
        Me.Label103.AutoSize = True
        Me.Label103.Location = New System.Drawing.Point(6, 16)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(57, 13)
        Me.Label103.TabIndex = 16
        Me.Label103.Text = "Codificare:"
        'TextBox35
        Me.TextBox35.Location = New System.Drawing.Point(9, 39)
        Me.TextBox35.Name = "TextBox35"
        Me.TextBox35.Size = New System.Drawing.Size(133, 20)
        Me.TextBox35.TabIndex = 3
        'Label109
        Me.Label109.AutoSize = True
        Me.Label109.Location = New System.Drawing.Point(148, 42)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(349, 13)
        Me.Label109.TabIndex = 2
        Me.Label109.Text = "Centralizator chestionare de evaluare a gradului de satisfactie a clientului"
        'Label110
        Me.Label110.AutoSize = True
        Me.Label110.Location = New System.Drawing.Point(148, 16)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(50, 13)
        Me.Label110.TabIndex = 0
        Me.Label110.Text = "Formular:"
        'GroupBox13
        Me.GroupBox13.Controls.Add(Me.Label47)
        Me.GroupBox13.Controls.Add(Me.TextBox73)
        Me.GroupBox13.Controls.Add(Me.Label48)
        Me.GroupBox13.Controls.Add(Me.Label49)
        Me.GroupBox13.Location = New System.Drawing.Point(6, 40)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(572, 223)
        Me.GroupBox13.TabIndex = 29
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "5.4.1 Obiectivele calitãtii"
        Me.GroupBox13.Visible = False
        'Label47
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(6, 16)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(57, 13)
        Me.Label47.TabIndex = 16
        Me.Label47.Text = "Codificare:"
        'TextBox73
        Me.TextBox73.Location = New System.Drawing.Point(9, 39)
        Me.TextBox73.Name = "TextBox73"
        Me.TextBox73.Size = New System.Drawing.Size(133, 20)
        Me.TextBox73.TabIndex = 3
        'Label48
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(148, 42)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(157, 13)
        Me.Label48.TabIndex = 2
        Me.Label48.Text = "Obiectivele specifice ale calitãtii"
        'Label49
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(148, 16)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(50, 13)
        Me.Label49.TabIndex = 0
        Me.Label49.Text = "Formular:"
        'GroupBox12
        Me.GroupBox12.Controls.Add(Me.Label30)
        Me.GroupBox12.Controls.Add(Me.TextBox72)
        Me.GroupBox12.Controls.Add(Me.Label33)
        Me.GroupBox12.Controls.Add(Me.Label46)
        Me.GroupBox12.Location = New System.Drawing.Point(6, 40)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(572, 223)
        Me.GroupBox12.TabIndex = 28
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "4.2.4 Controlul înregistrãrilor"
        Me.GroupBox12.Visible = False
        'Label30
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(6, 16)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(57, 13)
        Me.Label30.TabIndex = 16
        Me.Label30.Text = "Codificare:"
        'TextBox72
        Me.TextBox72.Location = New System.Drawing.Point(9, 39)
        Me.TextBox72.Name = "TextBox72"
        Me.TextBox72.Size = New System.Drawing.Size(133, 20)
        Me.TextBox72.TabIndex = 3
        'Label33
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(148, 42)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(209, 13)
        Me.Label33.TabIndex = 2
        Me.Label33.Text = "Lista principalelor inregistrari din organizatie"
        'Label46
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(148, 16)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(50, 13)
        Me.Label46.TabIndex = 0
        Me.Label46.Text = "Formular:"
        'GroupBox2
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.TextBox78)
        Me.GroupBox2.Controls.Add(Me.Label31)
        Me.GroupBox2.Controls.Add(Me.Label32)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 40)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(572, 223)
        Me.GroupBox2.TabIndex = 25
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "1. Domeniu de aplicare"
        Me.GroupBox2.Visible = False
        'Label2
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 13)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Codificare:"
        'TextBox78
        Me.TextBox78.Location = New System.Drawing.Point(9, 39)
        Me.TextBox78.Name = "TextBox78"
        Me.TextBox78.Size = New System.Drawing.Size(133, 20)
        Me.TextBox78.TabIndex = 3
        'Label31
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(148, 42)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(104, 13)
        Me.Label31.TabIndex = 2
        Me.Label31.Text = "Domeniu de aplicare"
        'Label32
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(148, 16)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(50, 13)
        Me.Label32.TabIndex = 0
        Me.Label32.Text = "Formular:"
        'GroupBox24
        Me.GroupBox24.Controls.Add(Me.TextBox64)
        Me.GroupBox24.Controls.Add(Me.Label143)
        Me.GroupBox24.Controls.Add(Me.TextBox63)
        Me.GroupBox24.Controls.Add(Me.Label142)
        Me.GroupBox24.Controls.Add(Me.TextBox62)
        Me.GroupBox24.Controls.Add(Me.Label141)
        Me.GroupBox24.Controls.Add(Me.TextBox61)
        Me.GroupBox24.Controls.Add(Me.Label140)
        Me.GroupBox24.Controls.Add(Me.TextBox60)
        Me.GroupBox24.Controls.Add(Me.Label139)
        Me.GroupBox24.Controls.Add(Me.Label96)
        Me.GroupBox24.Controls.Add(Me.TextBox15)
        Me.GroupBox24.Controls.Add(Me.Label97)
        Me.GroupBox24.Controls.Add(Me.Label98)
        Me.GroupBox24.Location = New System.Drawing.Point(6, 40)
        Me.GroupBox24.Name = "GroupBox24"
        Me.GroupBox24.Size = New System.Drawing.Size(572, 223)
        Me.GroupBox24.TabIndex = 15
        Me.GroupBox24.TabStop = False
        Me.GroupBox24.Text = "7.4 Aprovizionare"
        Me.GroupBox24.Visible = False
        'TextBox64
        Me.TextBox64.Location = New System.Drawing.Point(9, 169)
        Me.TextBox64.Name = "TextBox64"
        Me.TextBox64.Size = New System.Drawing.Size(133, 20)
        Me.TextBox64.TabIndex = 5
        'Label143
        Me.Label143.AutoSize = True
        Me.Label143.Location = New System.Drawing.Point(148, 172)
        Me.Label143.Name = "Label143"
        Me.Label143.Size = New System.Drawing.Size(112, 13)
        Me.Label143.TabIndex = 25
        Me.Label143.Text = "Registru aprovizionare"
        'TextBox63
        Me.TextBox63.Location = New System.Drawing.Point(9, 143)
        Me.TextBox63.Name = "TextBox63"
        Me.TextBox63.Size = New System.Drawing.Size(133, 20)
        Me.TextBox63.TabIndex = 4
        'Label142
        Me.Label142.AutoSize = True
        Me.Label142.Location = New System.Drawing.Point(148, 146)
        Me.Label142.Name = "Label142"
        Me.Label142.Size = New System.Drawing.Size(201, 13)
        Me.Label142.TabIndex = 23
        Me.Label142.Text = "Registru comenzi transmise cãtre furnizori"
        'TextBox62
        Me.TextBox62.Location = New System.Drawing.Point(9, 117)
        Me.TextBox62.Name = "TextBox62"
        Me.TextBox62.Size = New System.Drawing.Size(133, 20)
        Me.TextBox62.TabIndex = 3
        'Label141
        Me.Label141.AutoSize = True
        Me.Label141.Location = New System.Drawing.Point(148, 120)
        Me.Label141.Name = "Label141"
        Me.Label141.Size = New System.Drawing.Size(118, 13)
        Me.Label141.TabIndex = 21
        Me.Label141.Text = "Reevaluarea furnizorilor"
        'TextBox61
        Me.TextBox61.Location = New System.Drawing.Point(9, 91)
        Me.TextBox61.Name = "TextBox61"
        Me.TextBox61.Size = New System.Drawing.Size(133, 20)
        Me.TextBox61.TabIndex = 2
        'Label140
        Me.Label140.AutoSize = True
        Me.Label140.Location = New System.Drawing.Point(148, 94)
        Me.Label140.Name = "Label140"
        Me.Label140.Size = New System.Drawing.Size(105, 13)
        Me.Label140.TabIndex = 19
        Me.Label140.Text = "Evaluarea furnizorilor"
        'TextBox60
        Me.TextBox60.Location = New System.Drawing.Point(9, 65)
        Me.TextBox60.Name = "TextBox60"
        Me.TextBox60.Size = New System.Drawing.Size(133, 20)
        Me.TextBox60.TabIndex = 1
        'Label139
        Me.Label139.AutoSize = True
        Me.Label139.Location = New System.Drawing.Point(148, 68)
        Me.Label139.Name = "Label139"
        Me.Label139.Size = New System.Drawing.Size(271, 13)
        Me.Label139.TabIndex = 17
        Me.Label139.Text = "Chestionar de evaluare a aptitudinii calitate a furnizorului"
        'Label96
        Me.Label96.AutoSize = True
        Me.Label96.Location = New System.Drawing.Point(6, 16)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(57, 13)
        Me.Label96.TabIndex = 16
        Me.Label96.Text = "Codificare:"
        'TextBox15
        Me.TextBox15.Location = New System.Drawing.Point(9, 39)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Size = New System.Drawing.Size(133, 20)
        Me.TextBox15.TabIndex = 0
        'Label97
        Me.Label97.AutoSize = True
        Me.Label97.Location = New System.Drawing.Point(148, 42)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(126, 13)
        Me.Label97.TabIndex = 2
        Me.Label97.Text = "Lista furnizorilor acceptati"
        'Label98
        Me.Label98.AutoSize = True
        Me.Label98.Location = New System.Drawing.Point(148, 16)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(50, 13)
        Me.Label98.TabIndex = 0
        Me.Label98.Text = "Formular:"
        'GroupBox20
        Me.GroupBox20.Controls.Add(Me.Label77)
        Me.GroupBox20.Controls.Add(Me.TextBox28)
        Me.GroupBox20.Controls.Add(Me.Label84)
        Me.GroupBox20.Controls.Add(Me.Label85)
        Me.GroupBox20.Location = New System.Drawing.Point(6, 40)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(572, 223)
        Me.GroupBox20.TabIndex = 11
        Me.GroupBox20.TabStop = False
        Me.GroupBox20.Text = "5.6 Analiza efectuatã de management"
        Me.GroupBox20.Visible = False
        'Label77
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(6, 16)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(57, 13)
        Me.Label77.TabIndex = 16
        Me.Label77.Text = "Codificare:"
        'TextBox28
        Me.TextBox28.Location = New System.Drawing.Point(9, 39)
        Me.TextBox28.Name = "TextBox28"
        Me.TextBox28.Size = New System.Drawing.Size(133, 20)
        Me.TextBox28.TabIndex = 3
        'Label84
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(148, 42)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(123, 13)
        Me.Label84.TabIndex = 2
        Me.Label84.Text = "Program de îmbunãtãtire"
        'Label85
        Me.Label85.AutoSize = True
        Me.Label85.Location = New System.Drawing.Point(148, 16)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(50, 13)
        Me.Label85.TabIndex = 0
        Me.Label85.Text = "Formular:"
        'GroupBox9
        Me.GroupBox9.Controls.Add(Me.Label1)
        Me.GroupBox9.Controls.Add(Me.TextBox1)
        Me.GroupBox9.Controls.Add(Me.Label11)
        Me.GroupBox9.Controls.Add(Me.Label25)
        Me.GroupBox9.Location = New System.Drawing.Point(6, 40)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(572, 223)
        Me.GroupBox9.TabIndex = 26
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "2. Referinte normative"
        Me.GroupBox9.Visible = False
        'Label1
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 13)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Codificare:"
        'TextBox1
        Me.TextBox1.Location = New System.Drawing.Point(9, 39)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(133, 20)
        Me.TextBox1.TabIndex = 3
        'Label11
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(148, 42)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(99, 13)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "Referinte normative"
        'Label25
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(148, 16)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(50, 13)
        Me.Label25.TabIndex = 0
        Me.Label25.Text = "Formular:"
        'GroupBox11
        Me.GroupBox11.Controls.Add(Me.Label27)
        Me.GroupBox11.Controls.Add(Me.TextBox2)
        Me.GroupBox11.Controls.Add(Me.Label28)
        Me.GroupBox11.Controls.Add(Me.Label29)
        Me.GroupBox11.Location = New System.Drawing.Point(6, 40)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(572, 223)
        Me.GroupBox11.TabIndex = 27
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "3. Termeni si definitii"
        Me.GroupBox11.Visible = False
        'Label27
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(6, 16)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(57, 13)
        Me.Label27.TabIndex = 16
        Me.Label27.Text = "Codificare:"
        'TextBox2
        Me.TextBox2.Location = New System.Drawing.Point(9, 39)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(133, 20)
        Me.TextBox2.TabIndex = 3
        'Label28
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(148, 42)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(90, 13)
        Me.Label28.TabIndex = 2
        Me.Label28.Text = "Termeni si definitii"
        'Label29
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(148, 16)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(50, 13)
        Me.Label29.TabIndex = 0
        Me.Label29.Text = "Formular:"
        'GroupBox19
        Me.GroupBox19.Controls.Add(Me.TextBox59)
        Me.GroupBox19.Controls.Add(Me.Label138)
        Me.GroupBox19.Controls.Add(Me.Label76)
        Me.GroupBox19.Controls.Add(Me.TextBox22)
        Me.GroupBox19.Controls.Add(Me.Label75)
        Me.GroupBox19.Controls.Add(Me.TextBox21)
        Me.GroupBox19.Controls.Add(Me.Label74)
        Me.GroupBox19.Controls.Add(Me.TextBox20)
        Me.GroupBox19.Controls.Add(Me.Label73)
        Me.GroupBox19.Controls.Add(Me.TextBox19)
        Me.GroupBox19.Controls.Add(Me.Label72)
        Me.GroupBox19.Controls.Add(Me.TextBox18)
        Me.GroupBox19.Controls.Add(Me.Label71)
        Me.GroupBox19.Controls.Add(Me.TextBox17)
        Me.GroupBox19.Controls.Add(Me.Label70)
        Me.GroupBox19.Controls.Add(Me.TextBox16)
        Me.GroupBox19.Controls.Add(Me.Label69)
        Me.GroupBox19.Controls.Add(Me.Label68)
        Me.GroupBox19.Location = New System.Drawing.Point(6, 40)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(572, 223)
        Me.GroupBox19.TabIndex = 10
        Me.GroupBox19.TabStop = False
        Me.GroupBox19.Text = "4.2.3 Controlul documentelor"
        Me.GroupBox19.Visible = False
        'TextBox59
        Me.TextBox59.Location = New System.Drawing.Point(364, 39)
        Me.TextBox59.Name = "TextBox59"
        Me.TextBox59.Size = New System.Drawing.Size(133, 20)
        Me.TextBox59.TabIndex = 18
        'Label138
        Me.Label138.AutoSize = True
        Me.Label138.Location = New System.Drawing.Point(503, 42)
        Me.Label138.Name = "Label138"
        Me.Label138.Size = New System.Drawing.Size(65, 13)
        Me.Label138.TabIndex = 17
        Me.Label138.Text = "Notã internã"
        'Label76
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(6, 16)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(57, 13)
        Me.Label76.TabIndex = 16
        Me.Label76.Text = "Codificare:"
        'TextBox22
        Me.TextBox22.Location = New System.Drawing.Point(9, 195)
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.Size = New System.Drawing.Size(133, 20)
        Me.TextBox22.TabIndex = 15
        'Label75
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(148, 198)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(160, 13)
        Me.Label75.TabIndex = 14
        Me.Label75.Text = "Lista de difuzare a documentelor"
        'TextBox21
        Me.TextBox21.Location = New System.Drawing.Point(9, 169)
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Size = New System.Drawing.Size(133, 20)
        Me.TextBox21.TabIndex = 13
        'Label74
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(148, 172)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(194, 13)
        Me.Label74.TabIndex = 12
        Me.Label74.Text = "Registrul de evidentã a deciziilor interne"
        'TextBox20
        Me.TextBox20.Location = New System.Drawing.Point(9, 143)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Size = New System.Drawing.Size(133, 20)
        Me.TextBox20.TabIndex = 11
        'Label73
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(148, 146)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(178, 13)
        Me.Label73.TabIndex = 10
        Me.Label73.Text = "Centralizatorul documentelor tehnice"
        'TextBox19
        Me.TextBox19.Location = New System.Drawing.Point(9, 117)
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Size = New System.Drawing.Size(133, 20)
        Me.TextBox19.TabIndex = 9
        'Label72
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(148, 120)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(156, 13)
        Me.Label72.TabIndex = 8
        Me.Label72.Text = "Centralizatorul formularelor SMC"
        'TextBox18
        Me.TextBox18.Location = New System.Drawing.Point(9, 91)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Size = New System.Drawing.Size(133, 20)
        Me.TextBox18.TabIndex = 7
        'Label71
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(148, 94)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(157, 13)
        Me.Label71.TabIndex = 6
        Me.Label71.Text = "Centralizatorul procedurilor SMC"
        'TextBox17
        Me.TextBox17.Location = New System.Drawing.Point(9, 65)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Size = New System.Drawing.Size(133, 20)
        Me.TextBox17.TabIndex = 5
        'Label70
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(148, 68)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(86, 13)
        Me.Label70.TabIndex = 4
        Me.Label70.Text = "Registrul de iesiri"
        'TextBox16
        Me.TextBox16.Location = New System.Drawing.Point(9, 39)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Size = New System.Drawing.Size(133, 20)
        Me.TextBox16.TabIndex = 3
        'Label69
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(148, 42)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(91, 13)
        Me.Label69.TabIndex = 2
        Me.Label69.Text = "Registrul de intrãri"
        'Label68
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(148, 16)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(50, 13)
        Me.Label68.TabIndex = 0
        Me.Label68.Text = "Formular:"
        'GroupBox22
        Me.GroupBox22.Controls.Add(Me.Label79)
        Me.GroupBox22.Controls.Add(Me.TextBox30)
        Me.GroupBox22.Controls.Add(Me.Label90)
        Me.GroupBox22.Controls.Add(Me.TextBox31)
        Me.GroupBox22.Controls.Add(Me.Label91)
        Me.GroupBox22.Controls.Add(Me.TextBox32)
        Me.GroupBox22.Controls.Add(Me.Label92)
        Me.GroupBox22.Controls.Add(Me.TextBox33)
        Me.GroupBox22.Controls.Add(Me.Label93)
        Me.GroupBox22.Controls.Add(Me.TextBox34)
        Me.GroupBox22.Controls.Add(Me.Label94)
        Me.GroupBox22.Controls.Add(Me.Label95)
        Me.GroupBox22.Location = New System.Drawing.Point(6, 40)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New System.Drawing.Size(572, 223)
        Me.GroupBox22.TabIndex = 13
        Me.GroupBox22.TabStop = False
        Me.GroupBox22.Text = "7.2 Procese referitoare la relatia cu clientul"
        Me.GroupBox22.Visible = False
        'Label79
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(6, 16)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(57, 13)
        Me.Label79.TabIndex = 16
        Me.Label79.Text = "Codificare:"
        'TextBox30
        Me.TextBox30.Location = New System.Drawing.Point(9, 143)
        Me.TextBox30.Name = "TextBox30"
        Me.TextBox30.Size = New System.Drawing.Size(133, 20)
        Me.TextBox30.TabIndex = 11
        'Label90
        Me.Label90.AutoSize = True
        Me.Label90.Location = New System.Drawing.Point(148, 146)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(173, 13)
        Me.Label90.TabIndex = 10
        Me.Label90.Text = "Fisa de analizã a cerintelor clientilor"
        'TextBox31
        Me.TextBox31.Location = New System.Drawing.Point(9, 117)
        Me.TextBox31.Name = "TextBox31"
        Me.TextBox31.Size = New System.Drawing.Size(133, 20)
        Me.TextBox31.TabIndex = 9
        'Label91
        Me.Label91.AutoSize = True
        Me.Label91.Location = New System.Drawing.Point(148, 120)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(155, 13)
        Me.Label91.TabIndex = 8
        Me.Label91.Text = "Registrul cereri de ofertã primite"
        'TextBox32
        Me.TextBox32.Location = New System.Drawing.Point(9, 91)
        Me.TextBox32.Name = "TextBox32"
        Me.TextBox32.Size = New System.Drawing.Size(133, 20)
        Me.TextBox32.TabIndex = 7
        'Label92
        Me.Label92.AutoSize = True
        Me.Label92.Location = New System.Drawing.Point(148, 94)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(125, 13)
        Me.Label92.TabIndex = 6
        Me.Label92.Text = "Registrul oferte transmise"
        'TextBox33
        Me.TextBox33.Location = New System.Drawing.Point(9, 65)
        Me.TextBox33.Name = "TextBox33"
        Me.TextBox33.Size = New System.Drawing.Size(133, 20)
        Me.TextBox33.TabIndex = 5
        'Label93
        Me.Label93.AutoSize = True
        Me.Label93.Location = New System.Drawing.Point(148, 68)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(146, 13)
        Me.Label93.TabIndex = 4
        Me.Label93.Text = "Registrul comenzi de la clienti"
        'TextBox34
        Me.TextBox34.Location = New System.Drawing.Point(9, 39)
        Me.TextBox34.Name = "TextBox34"
        Me.TextBox34.Size = New System.Drawing.Size(133, 20)
        Me.TextBox34.TabIndex = 3
        'Label94
        Me.Label94.AutoSize = True
        Me.Label94.Location = New System.Drawing.Point(148, 42)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(96, 13)
        Me.Label94.TabIndex = 2
        Me.Label94.Text = "Registrul contracte"
        'Label95
        Me.Label95.AutoSize = True
        Me.Label95.Location = New System.Drawing.Point(148, 16)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(50, 13)
        Me.Label95.TabIndex = 0
        Me.Label95.Text = "Formular:"
        'GroupBox33
        Me.GroupBox33.Controls.Add(Me.Label158)
        Me.GroupBox33.Controls.Add(Me.TextBox77)
        Me.GroupBox33.Controls.Add(Me.Label159)
        Me.GroupBox33.Controls.Add(Me.Label160)
        Me.GroupBox33.Location = New System.Drawing.Point(6, 40)
        Me.GroupBox33.Name = "GroupBox33"
        Me.GroupBox33.Size = New System.Drawing.Size(572, 223)
        Me.GroupBox33.TabIndex = 24
        Me.GroupBox33.TabStop = False
        Me.GroupBox33.Text = "8.2.3 Monitorizarea si mãsurarea proceselor"
        Me.GroupBox33.Visible = False
        'Label158
        Me.Label158.AutoSize = True
        Me.Label158.Location = New System.Drawing.Point(6, 16)
        Me.Label158.Name = "Label158"
        Me.Label158.Size = New System.Drawing.Size(57, 13)
        Me.Label158.TabIndex = 16
        Me.Label158.Text = "Codificare:"
        'TextBox77
        Me.TextBox77.Location = New System.Drawing.Point(9, 39)
        Me.TextBox77.Name = "TextBox77"
        Me.TextBox77.Size = New System.Drawing.Size(133, 20)
        Me.TextBox77.TabIndex = 0
        'Label159
        Me.Label159.AutoSize = True
        Me.Label159.Location = New System.Drawing.Point(148, 42)
        Me.Label159.Name = "Label159"
        Me.Label159.Size = New System.Drawing.Size(183, 13)
        Me.Label159.TabIndex = 2
        Me.Label159.Text = "Matricea de monitorizare a proceselor"
        'Label160
        Me.Label160.AutoSize = True
        Me.Label160.Location = New System.Drawing.Point(148, 16)
        Me.Label160.Name = "Label160"
        Me.Label160.Size = New System.Drawing.Size(50, 13)
        Me.Label160.TabIndex = 0
        Me.Label160.Text = "Formular:"
        'GroupBox32
        Me.GroupBox32.Controls.Add(Me.TextBox65)
        Me.GroupBox32.Controls.Add(Me.Label144)
        Me.GroupBox32.Controls.Add(Me.TextBox69)
        Me.GroupBox32.Controls.Add(Me.Label148)
        Me.GroupBox32.Controls.Add(Me.Label149)
        Me.GroupBox32.Controls.Add(Me.TextBox70)
        Me.GroupBox32.Controls.Add(Me.Label150)
        Me.GroupBox32.Controls.Add(Me.Label151)
        Me.GroupBox32.Location = New System.Drawing.Point(6, 40)
        Me.GroupBox32.Name = "GroupBox32"
        Me.GroupBox32.Size = New System.Drawing.Size(572, 223)
        Me.GroupBox32.TabIndex = 23
        Me.GroupBox32.TabStop = False
        Me.GroupBox32.Text = "7.5 Productie si furnizare de servicii"
        Me.GroupBox32.Visible = False
        'TextBox65
        Me.TextBox65.Location = New System.Drawing.Point(9, 91)
        Me.TextBox65.Name = "TextBox65"
        Me.TextBox65.Size = New System.Drawing.Size(133, 20)
        Me.TextBox65.TabIndex = 2
        'Label144
        Me.Label144.AutoSize = True
        Me.Label144.Location = New System.Drawing.Point(148, 94)
        Me.Label144.Name = "Label144"
        Me.Label144.Size = New System.Drawing.Size(112, 13)
        Me.Label144.TabIndex = 19
        Me.Label144.Text = "Fise de urmãrire lucrãri"
        'TextBox69
        Me.TextBox69.Location = New System.Drawing.Point(9, 65)
        Me.TextBox69.Name = "TextBox69"
        Me.TextBox69.Size = New System.Drawing.Size(133, 20)
        Me.TextBox69.TabIndex = 1
        'Label148
        Me.Label148.AutoSize = True
        Me.Label148.Location = New System.Drawing.Point(148, 68)
        Me.Label148.Name = "Label148"
        Me.Label148.Size = New System.Drawing.Size(167, 13)
        Me.Label148.TabIndex = 17
        Me.Label148.Text = "Registru declaratii de conformitate"
        'Label149
        Me.Label149.AutoSize = True
        Me.Label149.Location = New System.Drawing.Point(6, 16)
        Me.Label149.Name = "Label149"
        Me.Label149.Size = New System.Drawing.Size(57, 13)
        Me.Label149.TabIndex = 16
        Me.Label149.Text = "Codificare:"
        'TextBox70
        Me.TextBox70.Location = New System.Drawing.Point(9, 39)
        Me.TextBox70.Name = "TextBox70"
        Me.TextBox70.Size = New System.Drawing.Size(133, 20)
        Me.TextBox70.TabIndex = 0
        'Label150
        Me.Label150.AutoSize = True
        Me.Label150.Location = New System.Drawing.Point(148, 42)
        Me.Label150.Name = "Label150"
        Me.Label150.Size = New System.Drawing.Size(131, 13)
        Me.Label150.TabIndex = 2
        Me.Label150.Text = "Declaratie de conformitate"
        'Label151
        Me.Label151.AutoSize = True
        Me.Label151.Location = New System.Drawing.Point(148, 16)
        Me.Label151.Name = "Label151"
        Me.Label151.Size = New System.Drawing.Size(50, 13)
        Me.Label151.TabIndex = 0
        Me.Label151.Text = "Formular:"
        'GroupBox23
        Me.GroupBox23.Controls.Add(Me.TextBox58)
        Me.GroupBox23.Controls.Add(Me.Label137)
        Me.GroupBox23.Controls.Add(Me.TextBox57)
        Me.GroupBox23.Controls.Add(Me.Label136)
        Me.GroupBox23.Controls.Add(Me.TextBox56)
        Me.GroupBox23.Controls.Add(Me.Label135)
        Me.GroupBox23.Controls.Add(Me.Label89)
        Me.GroupBox23.Controls.Add(Me.TextBox38)
        Me.GroupBox23.Controls.Add(Me.Label100)
        Me.GroupBox23.Controls.Add(Me.Label101)
        Me.GroupBox23.Location = New System.Drawing.Point(6, 40)
        Me.GroupBox23.Name = "GroupBox23"
        Me.GroupBox23.Size = New System.Drawing.Size(572, 223)
        Me.GroupBox23.TabIndex = 14
        Me.GroupBox23.TabStop = False
        Me.GroupBox23.Text = "7.3 Proiectare si dezvoltare"
        Me.GroupBox23.Visible = False
        'TextBox58
        Me.TextBox58.Location = New System.Drawing.Point(9, 117)
        Me.TextBox58.Name = "TextBox58"
        Me.TextBox58.Size = New System.Drawing.Size(133, 20)
        Me.TextBox58.TabIndex = 3
        'Label137
        Me.Label137.AutoSize = True
        Me.Label137.Location = New System.Drawing.Point(148, 120)
        Me.Label137.Name = "Label137"
        Me.Label137.Size = New System.Drawing.Size(93, 13)
        Me.Label137.TabIndex = 21
        Me.Label137.Text = "Aviz de modificare"
        'TextBox57
        Me.TextBox57.Location = New System.Drawing.Point(9, 91)
        Me.TextBox57.Name = "TextBox57"
        Me.TextBox57.Size = New System.Drawing.Size(133, 20)
        Me.TextBox57.TabIndex = 2
        'Label136
        Me.Label136.AutoSize = True
        Me.Label136.Location = New System.Drawing.Point(148, 94)
        Me.Label136.Name = "Label136"
        Me.Label136.Size = New System.Drawing.Size(147, 13)
        Me.Label136.TabIndex = 19
        Me.Label136.Text = "Proces verbal de analizã CTA"
        'TextBox56
        Me.TextBox56.Location = New System.Drawing.Point(9, 65)
        Me.TextBox56.Name = "TextBox56"
        Me.TextBox56.Size = New System.Drawing.Size(133, 20)
        Me.TextBox56.TabIndex = 1
        'Label135
        Me.Label135.AutoSize = True
        Me.Label135.Location = New System.Drawing.Point(148, 68)
        Me.Label135.Name = "Label135"
        Me.Label135.Size = New System.Drawing.Size(214, 13)
        Me.Label135.TabIndex = 17
        Me.Label135.Text = "Fisã de lansare si urmãrire proiectare (FLUP)"
        'Label89
        Me.Label89.AutoSize = True
        Me.Label89.Location = New System.Drawing.Point(6, 16)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(57, 13)
        Me.Label89.TabIndex = 16
        Me.Label89.Text = "Codificare:"
        'TextBox38
        Me.TextBox38.Location = New System.Drawing.Point(9, 39)
        Me.TextBox38.Name = "TextBox38"
        Me.TextBox38.Size = New System.Drawing.Size(133, 20)
        Me.TextBox38.TabIndex = 0
        'Label100
        Me.Label100.AutoSize = True
        Me.Label100.Location = New System.Drawing.Point(148, 42)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(106, 13)
        Me.Label100.TabIndex = 2
        Me.Label100.Text = "Centralizator proiecte"
        'Label101
        Me.Label101.AutoSize = True
        Me.Label101.Location = New System.Drawing.Point(148, 16)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(50, 13)
        Me.Label101.TabIndex = 0
        Me.Label101.Text = "Formular:"
        'GroupBox25
        Me.GroupBox25.Controls.Add(Me.TextBox55)
        Me.GroupBox25.Controls.Add(Me.Label134)
        Me.GroupBox25.Controls.Add(Me.TextBox54)
        Me.GroupBox25.Controls.Add(Me.Label133)
        Me.GroupBox25.Controls.Add(Me.TextBox53)
        Me.GroupBox25.Controls.Add(Me.Label132)
        Me.GroupBox25.Controls.Add(Me.TextBox40)
        Me.GroupBox25.Controls.Add(Me.Label131)
        Me.GroupBox25.Controls.Add(Me.Label99)
        Me.GroupBox25.Controls.Add(Me.TextBox52)
        Me.GroupBox25.Controls.Add(Me.Label106)
        Me.GroupBox25.Controls.Add(Me.TextBox41)
        Me.GroupBox25.Controls.Add(Me.Label107)
        Me.GroupBox25.Controls.Add(Me.Label108)
        Me.GroupBox25.Location = New System.Drawing.Point(6, 40)
        Me.GroupBox25.Name = "GroupBox25"
        Me.GroupBox25.Size = New System.Drawing.Size(572, 223)
        Me.GroupBox25.TabIndex = 16
        Me.GroupBox25.TabStop = False
        Me.GroupBox25.Text = "7.5 Controlul echipamentelor"
        Me.GroupBox25.Visible = False
        'TextBox55
        Me.TextBox55.Location = New System.Drawing.Point(9, 169)
        Me.TextBox55.Name = "TextBox55"
        Me.TextBox55.Size = New System.Drawing.Size(133, 20)
        Me.TextBox55.TabIndex = 5
        'Label134
        Me.Label134.AutoSize = True
        Me.Label134.Location = New System.Drawing.Point(148, 172)
        Me.Label134.Name = "Label134"
        Me.Label134.Size = New System.Drawing.Size(140, 13)
        Me.Label134.TabIndex = 23
        Me.Label134.Text = "Lista contractelor de service"
        'TextBox54
        Me.TextBox54.Location = New System.Drawing.Point(9, 143)
        Me.TextBox54.Name = "TextBox54"
        Me.TextBox54.Size = New System.Drawing.Size(133, 20)
        Me.TextBox54.TabIndex = 4
        'Label133
        Me.Label133.AutoSize = True
        Me.Label133.Location = New System.Drawing.Point(148, 146)
        Me.Label133.Name = "Label133"
        Me.Label133.Size = New System.Drawing.Size(263, 13)
        Me.Label133.TabIndex = 21
        Me.Label133.Text = "Planificarea activitãtilor de întretinere, revizii si reparatii"
        'TextBox53
        Me.TextBox53.Location = New System.Drawing.Point(9, 117)
        Me.TextBox53.Name = "TextBox53"
        Me.TextBox53.Size = New System.Drawing.Size(133, 20)
        Me.TextBox53.TabIndex = 3
        'Label132
        Me.Label132.AutoSize = True
        Me.Label132.Location = New System.Drawing.Point(148, 120)
        Me.Label132.Name = "Label132"
        Me.Label132.Size = New System.Drawing.Size(305, 13)
        Me.Label132.TabIndex = 19
        Me.Label132.Text = "Programul anual al activitãtilor de mentenanta a echipamentelor"
        'TextBox40
        Me.TextBox40.Location = New System.Drawing.Point(9, 91)
        Me.TextBox40.Name = "TextBox40"
        Me.TextBox40.Size = New System.Drawing.Size(133, 20)
        Me.TextBox40.TabIndex = 2
        'Label131
        Me.Label131.AutoSize = True
        Me.Label131.Location = New System.Drawing.Point(148, 94)
        Me.Label131.Name = "Label131"
        Me.Label131.Size = New System.Drawing.Size(327, 13)
        Me.Label131.TabIndex = 17
        Me.Label131.Text = "Fisele de evidentã ale interventiilor efectuate asupra echipamentelor"
        'Label99
        Me.Label99.AutoSize = True
        Me.Label99.Location = New System.Drawing.Point(6, 16)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(57, 13)
        Me.Label99.TabIndex = 16
        Me.Label99.Text = "Codificare:"
        'TextBox52
        Me.TextBox52.Location = New System.Drawing.Point(9, 65)
        Me.TextBox52.Name = "TextBox52"
        Me.TextBox52.Size = New System.Drawing.Size(133, 20)
        Me.TextBox52.TabIndex = 1
        'Label106
        Me.Label106.AutoSize = True
        Me.Label106.Location = New System.Drawing.Point(148, 68)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(147, 13)
        Me.Label106.TabIndex = 4
        Me.Label106.Text = "Fisa tehnicã a echipamentului"
        'TextBox41
        Me.TextBox41.Location = New System.Drawing.Point(9, 39)
        Me.TextBox41.Name = "TextBox41"
        Me.TextBox41.Size = New System.Drawing.Size(133, 20)
        Me.TextBox41.TabIndex = 0
        'Label107
        Me.Label107.AutoSize = True
        Me.Label107.Location = New System.Drawing.Point(148, 42)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(104, 13)
        Me.Label107.TabIndex = 2
        Me.Label107.Text = "Lista echipamentelor"
        'Label108
        Me.Label108.AutoSize = True
        Me.Label108.Location = New System.Drawing.Point(148, 16)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(50, 13)
        Me.Label108.TabIndex = 0
        Me.Label108.Text = "Formular:"
        'GroupBox29
        Me.GroupBox29.Controls.Add(Me.TextBox51)
        Me.GroupBox29.Controls.Add(Me.Label130)
        Me.GroupBox29.Controls.Add(Me.Label114)
        Me.GroupBox29.Controls.Add(Me.TextBox39)
        Me.GroupBox29.Controls.Add(Me.Label115)
        Me.GroupBox29.Controls.Add(Me.Label116)
        Me.GroupBox29.Location = New System.Drawing.Point(6, 40)
        Me.GroupBox29.Name = "GroupBox29"
        Me.GroupBox29.Size = New System.Drawing.Size(572, 223)
        Me.GroupBox29.TabIndex = 20
        Me.GroupBox29.TabStop = False
        Me.GroupBox29.Text = "8.3 Controlul produsului neconform"
        Me.GroupBox29.Visible = False
        'TextBox51
        Me.TextBox51.Location = New System.Drawing.Point(9, 65)
        Me.TextBox51.Name = "TextBox51"
        Me.TextBox51.Size = New System.Drawing.Size(133, 20)
        Me.TextBox51.TabIndex = 18
        'Label130
        Me.Label130.AutoSize = True
        Me.Label130.Location = New System.Drawing.Point(148, 68)
        Me.Label130.Name = "Label130"
        Me.Label130.Size = New System.Drawing.Size(220, 13)
        Me.Label130.TabIndex = 17
        Me.Label130.Text = "Registru evidentã rapoarte de neconformitate"
        'Label114
        Me.Label114.AutoSize = True
        Me.Label114.Location = New System.Drawing.Point(6, 16)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(57, 13)
        Me.Label114.TabIndex = 16
        Me.Label114.Text = "Codificare:"
        'TextBox39
        Me.TextBox39.Location = New System.Drawing.Point(9, 39)
        Me.TextBox39.Name = "TextBox39"
        Me.TextBox39.Size = New System.Drawing.Size(133, 20)
        Me.TextBox39.TabIndex = 3
        'Label115
        Me.Label115.AutoSize = True
        Me.Label115.Location = New System.Drawing.Point(148, 42)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(238, 13)
        Me.Label115.TabIndex = 2
        Me.Label115.Text = "Raport de neconformitate pentru produse/servicii"
        'Label116
        Me.Label116.AutoSize = True
        Me.Label116.Location = New System.Drawing.Point(148, 16)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(50, 13)
        Me.Label116.TabIndex = 0
        Me.Label116.Text = "Formular:"
        'GroupBox30
        Me.GroupBox30.Controls.Add(Me.TextBox50)
        Me.GroupBox30.Controls.Add(Me.Label129)
        Me.GroupBox30.Controls.Add(Me.Label117)
        Me.GroupBox30.Controls.Add(Me.TextBox42)
        Me.GroupBox30.Controls.Add(Me.Label118)
        Me.GroupBox30.Controls.Add(Me.Label119)
        Me.GroupBox30.Location = New System.Drawing.Point(6, 40)
        Me.GroupBox30.Name = "GroupBox30"
        Me.GroupBox30.Size = New System.Drawing.Size(572, 223)
        Me.GroupBox30.TabIndex = 21
        Me.GroupBox30.TabStop = False
        Me.GroupBox30.Text = "8.5.2 Actiune corectivã"
        Me.GroupBox30.Visible = False
        'TextBox50
        Me.TextBox50.Location = New System.Drawing.Point(9, 65)
        Me.TextBox50.Name = "TextBox50"
        Me.TextBox50.Size = New System.Drawing.Size(133, 20)
        Me.TextBox50.TabIndex = 18
        'Label129
        Me.Label129.AutoSize = True
        Me.Label129.Location = New System.Drawing.Point(148, 68)
        Me.Label129.Name = "Label129"
        Me.Label129.Size = New System.Drawing.Size(148, 13)
        Me.Label129.TabIndex = 17
        Me.Label129.Text = "Programe de actiuni corective"
        'Label117
        Me.Label117.AutoSize = True
        Me.Label117.Location = New System.Drawing.Point(6, 16)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(57, 13)
        Me.Label117.TabIndex = 16
        Me.Label117.Text = "Codificare:"
        'TextBox42
        Me.TextBox42.Location = New System.Drawing.Point(9, 39)
        Me.TextBox42.Name = "TextBox42"
        Me.TextBox42.Size = New System.Drawing.Size(133, 20)
        Me.TextBox42.TabIndex = 3
        'Label118
        Me.Label118.AutoSize = True
        Me.Label118.Location = New System.Drawing.Point(148, 42)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(137, 13)
        Me.Label118.TabIndex = 2
        Me.Label118.Text = "Registru evidentã reclamatii"
        'Label119
        Me.Label119.AutoSize = True
        Me.Label119.Location = New System.Drawing.Point(148, 16)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(50, 13)
        Me.Label119.TabIndex = 0
        Me.Label119.Text = "Formular:"
        'GroupBox28
        Me.GroupBox28.Controls.Add(Me.TextBox49)
        Me.GroupBox28.Controls.Add(Me.Label128)
        Me.GroupBox28.Controls.Add(Me.TextBox48)
        Me.GroupBox28.Controls.Add(Me.Label127)
        Me.GroupBox28.Controls.Add(Me.TextBox47)
        Me.GroupBox28.Controls.Add(Me.Label126)
        Me.GroupBox28.Controls.Add(Me.TextBox46)
        Me.GroupBox28.Controls.Add(Me.Label125)
        Me.GroupBox28.Controls.Add(Me.TextBox45)
        Me.GroupBox28.Controls.Add(Me.Label124)
        Me.GroupBox28.Controls.Add(Me.TextBox44)
        Me.GroupBox28.Controls.Add(Me.Label123)
        Me.GroupBox28.Controls.Add(Me.Label111)
        Me.GroupBox28.Controls.Add(Me.TextBox37)
        Me.GroupBox28.Controls.Add(Me.Label112)
        Me.GroupBox28.Controls.Add(Me.Label113)
        Me.GroupBox28.Location = New System.Drawing.Point(6, 40)
        Me.GroupBox28.Name = "GroupBox28"
        Me.GroupBox28.Size = New System.Drawing.Size(572, 223)
        Me.GroupBox28.TabIndex = 19
        Me.GroupBox28.TabStop = False
        Me.GroupBox28.Text = "8.2.2 Audit intern"
        Me.GroupBox28.Visible = False
        'TextBox49
        Me.TextBox49.Location = New System.Drawing.Point(9, 195)
        Me.TextBox49.Name = "TextBox49"
        Me.TextBox49.Size = New System.Drawing.Size(133, 20)
        Me.TextBox49.TabIndex = 28
        'Label128
        Me.Label128.AutoSize = True
        Me.Label128.Location = New System.Drawing.Point(148, 198)
        Me.Label128.Name = "Label128"
        Me.Label128.Size = New System.Drawing.Size(80, 13)
        Me.Label128.TabIndex = 27
        Me.Label128.Text = "Raport de audit"
        'TextBox48
        Me.TextBox48.Location = New System.Drawing.Point(9, 169)
        Me.TextBox48.Name = "TextBox48"
        Me.TextBox48.Size = New System.Drawing.Size(133, 20)
        Me.TextBox48.TabIndex = 26
        'Label127
        Me.Label127.AutoSize = True
        Me.Label127.Location = New System.Drawing.Point(148, 172)
        Me.Label127.Name = "Label127"
        Me.Label127.Size = New System.Drawing.Size(102, 13)
        Me.Label127.TabIndex = 25
        Me.Label127.Text = "Raport de observatii"
        'TextBox47
        Me.TextBox47.Location = New System.Drawing.Point(9, 143)
        Me.TextBox47.Name = "TextBox47"
        Me.TextBox47.Size = New System.Drawing.Size(133, 20)
        Me.TextBox47.TabIndex = 24
        'Label126
        Me.Label126.AutoSize = True
        Me.Label126.Location = New System.Drawing.Point(148, 146)
        Me.Label126.Name = "Label126"
        Me.Label126.Size = New System.Drawing.Size(201, 13)
        Me.Label126.TabIndex = 23
        Me.Label126.Text = "Raport de neconformitate pentru procese"
        'TextBox46
        Me.TextBox46.Location = New System.Drawing.Point(9, 117)
        Me.TextBox46.Name = "TextBox46"
        Me.TextBox46.Size = New System.Drawing.Size(133, 20)
        Me.TextBox46.TabIndex = 22
        'Label125
        Me.Label125.AutoSize = True
        Me.Label125.Location = New System.Drawing.Point(148, 120)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(98, 13)
        Me.Label125.TabIndex = 21
        Me.Label125.Text = "Chestionar de audit"
        'TextBox45
        Me.TextBox45.Location = New System.Drawing.Point(9, 91)
        Me.TextBox45.Name = "TextBox45"
        Me.TextBox45.Size = New System.Drawing.Size(133, 20)
        Me.TextBox45.TabIndex = 20
        'Label124
        Me.Label124.AutoSize = True
        Me.Label124.Location = New System.Drawing.Point(148, 94)
        Me.Label124.Name = "Label124"
        Me.Label124.Size = New System.Drawing.Size(69, 13)
        Me.Label124.TabIndex = 19
        Me.Label124.Text = "Plan de audit"
        'TextBox44
        Me.TextBox44.Location = New System.Drawing.Point(9, 65)
        Me.TextBox44.Name = "TextBox44"
        Me.TextBox44.Size = New System.Drawing.Size(133, 20)
        Me.TextBox44.TabIndex = 18
        'Label123
        Me.Label123.AutoSize = True
        Me.Label123.Location = New System.Drawing.Point(148, 68)
        Me.Label123.Name = "Label123"
        Me.Label123.Size = New System.Drawing.Size(133, 13)
        Me.Label123.TabIndex = 17
        Me.Label123.Text = "Program de audituri interne"
        'Label111
        Me.Label111.AutoSize = True
        Me.Label111.Location = New System.Drawing.Point(6, 16)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(57, 13)
        Me.Label111.TabIndex = 16
        Me.Label111.Text = "Codificare:"
        'TextBox37
        Me.TextBox37.Location = New System.Drawing.Point(9, 39)
        Me.TextBox37.Name = "TextBox37"
        Me.TextBox37.Size = New System.Drawing.Size(133, 20)
        Me.TextBox37.TabIndex = 3
        'Label112
        Me.Label112.AutoSize = True
        Me.Label112.Location = New System.Drawing.Point(148, 42)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(112, 13)
        Me.Label112.TabIndex = 2
        Me.Label112.Text = "Lista de auditori interni"
        'Label113
        Me.Label113.AutoSize = True
        Me.Label113.Location = New System.Drawing.Point(148, 16)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(50, 13)
        Me.Label113.TabIndex = 0
        Me.Label113.Text = "Formular:"
        'GroupBox31
        Me.GroupBox31.Controls.Add(Me.Label120)
        Me.GroupBox31.Controls.Add(Me.TextBox43)
        Me.GroupBox31.Controls.Add(Me.Label121)
        Me.GroupBox31.Controls.Add(Me.Label122)
        Me.GroupBox31.Location = New System.Drawing.Point(6, 40)
        Me.GroupBox31.Name = "GroupBox31"
        Me.GroupBox31.Size = New System.Drawing.Size(572, 223)
        Me.GroupBox31.TabIndex = 22
        Me.GroupBox31.TabStop = False
        Me.GroupBox31.Text = "8.5.2 Actiune preventivã"
        Me.GroupBox31.Visible = False
        'Label120
        Me.Label120.AutoSize = True
        Me.Label120.Location = New System.Drawing.Point(6, 16)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(57, 13)
        Me.Label120.TabIndex = 16
        Me.Label120.Text = "Codificare:"
        'TextBox43
        Me.TextBox43.Location = New System.Drawing.Point(9, 39)
        Me.TextBox43.Name = "TextBox43"
        Me.TextBox43.Size = New System.Drawing.Size(133, 20)
        Me.TextBox43.TabIndex = 3
        'Label121
        Me.Label121.AutoSize = True
        Me.Label121.Location = New System.Drawing.Point(148, 42)
        Me.Label121.Name = "Label121"
        Me.Label121.Size = New System.Drawing.Size(154, 13)
        Me.Label121.TabIndex = 2
        Me.Label121.Text = "Programe de actiuni preventive"
        'Label122
        Me.Label122.AutoSize = True
        Me.Label122.Location = New System.Drawing.Point(148, 16)
        Me.Label122.Name = "Label122"
        Me.Label122.Size = New System.Drawing.Size(50, 13)
        Me.Label122.TabIndex = 0
        Me.Label122.Text = "Formular:"
        'GroupBox26
        Me.GroupBox26.Controls.Add(Me.Label102)
        Me.GroupBox26.Controls.Add(Me.TextBox36)
        Me.GroupBox26.Controls.Add(Me.Label104)
        Me.GroupBox26.Controls.Add(Me.Label105)
        Me.GroupBox26.Location = New System.Drawing.Point(6, 40)
        Me.GroupBox26.Name = "GroupBox26"
        Me.GroupBox26.Size = New System.Drawing.Size(572, 223)
        Me.GroupBox26.TabIndex = 17
        Me.GroupBox26.TabStop = False
        Me.GroupBox26.Text = "7.6 Controlul DMM"
        Me.GroupBox26.Visible = False
        'Label102
        Me.Label102.AutoSize = True
        Me.Label102.Location = New System.Drawing.Point(6, 16)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(57, 13)
        Me.Label102.TabIndex = 16
        Me.Label102.Text = "Codificare:"
        'TextBox36
        Me.TextBox36.Location = New System.Drawing.Point(9, 39)
        Me.TextBox36.Name = "TextBox36"
        Me.TextBox36.Size = New System.Drawing.Size(133, 20)
        Me.TextBox36.TabIndex = 3
        'Label104
        Me.Label104.AutoSize = True
        Me.Label104.Location = New System.Drawing.Point(148, 42)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(277, 13)
        Me.Label104.TabIndex = 2
        Me.Label104.Text = "Evidenta dispozitivelor de mãsurare si monitorizare (DMM)"
        'Label105
        Me.Label105.AutoSize = True
        Me.Label105.Location = New System.Drawing.Point(148, 16)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(50, 13)
        Me.Label105.TabIndex = 0
        Me.Label105.Text = "Formular:"
        'GroupBox21
        Me.GroupBox21.Controls.Add(Me.Label78)
        Me.GroupBox21.Controls.Add(Me.TextBox23)
        Me.GroupBox21.Controls.Add(Me.Label80)
        Me.GroupBox21.Controls.Add(Me.TextBox24)
        Me.GroupBox21.Controls.Add(Me.Label81)
        Me.GroupBox21.Controls.Add(Me.TextBox25)
        Me.GroupBox21.Controls.Add(Me.Label82)
        Me.GroupBox21.Controls.Add(Me.TextBox26)
        Me.GroupBox21.Controls.Add(Me.Label83)
        Me.GroupBox21.Controls.Add(Me.TextBox27)
        Me.GroupBox21.Controls.Add(Me.Label86)
        Me.GroupBox21.Controls.Add(Me.TextBox29)
        Me.GroupBox21.Controls.Add(Me.Label87)
        Me.GroupBox21.Controls.Add(Me.Label88)
        Me.GroupBox21.Location = New System.Drawing.Point(6, 40)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Size = New System.Drawing.Size(572, 223)
        Me.GroupBox21.TabIndex = 12
        Me.GroupBox21.TabStop = False
        Me.GroupBox21.Text = "6.2 Resurse umane"
        Me.GroupBox21.Visible = False
        'Label78
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(6, 16)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(57, 13)
        Me.Label78.TabIndex = 16
        Me.Label78.Text = "Codificare:"
        'TextBox23
        Me.TextBox23.Location = New System.Drawing.Point(9, 169)
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.Size = New System.Drawing.Size(133, 20)
        Me.TextBox23.TabIndex = 13
        'Label80
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(148, 172)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(156, 13)
        Me.Label80.TabIndex = 12
        Me.Label80.Text = "Tabel centralizator de propuneri"
        'TextBox24
        Me.TextBox24.Location = New System.Drawing.Point(9, 143)
        Me.TextBox24.Name = "TextBox24"
        Me.TextBox24.Size = New System.Drawing.Size(133, 20)
        Me.TextBox24.TabIndex = 11
        'Label81
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(148, 146)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(153, 13)
        Me.Label81.TabIndex = 10
        Me.Label81.Text = "Fisa de evaluare a personalului"
        'TextBox25
        Me.TextBox25.Location = New System.Drawing.Point(9, 117)
        Me.TextBox25.Name = "TextBox25"
        Me.TextBox25.Size = New System.Drawing.Size(133, 20)
        Me.TextBox25.TabIndex = 9
        'Label82
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(148, 120)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(75, 13)
        Me.Label82.TabIndex = 8
        Me.Label82.Text = "Fisa personalã"
        'TextBox26
        Me.TextBox26.Location = New System.Drawing.Point(9, 91)
        Me.TextBox26.Name = "TextBox26"
        Me.TextBox26.Size = New System.Drawing.Size(133, 20)
        Me.TextBox26.TabIndex = 7
        'Label83
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(148, 94)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(63, 13)
        Me.Label83.TabIndex = 6
        Me.Label83.Text = "Fisa instruirii"
        'TextBox27
        Me.TextBox27.Location = New System.Drawing.Point(9, 65)
        Me.TextBox27.Name = "TextBox27"
        Me.TextBox27.Size = New System.Drawing.Size(133, 20)
        Me.TextBox27.TabIndex = 5
        'Label86
        Me.Label86.AutoSize = True
        Me.Label86.Location = New System.Drawing.Point(148, 68)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(129, 13)
        Me.Label86.TabIndex = 4
        Me.Label86.Text = "Program anual de instruire"
        'TextBox29
        Me.TextBox29.Location = New System.Drawing.Point(9, 39)
        Me.TextBox29.Name = "TextBox29"
        Me.TextBox29.Size = New System.Drawing.Size(133, 20)
        Me.TextBox29.TabIndex = 3
        'Label87
        Me.Label87.AutoSize = True
        Me.Label87.Location = New System.Drawing.Point(148, 42)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(175, 13)
        Me.Label87.TabIndex = 2
        Me.Label87.Text = "Registrul de evidentã a personalului"
        'Label88
        Me.Label88.AutoSize = True
        Me.Label88.Location = New System.Drawing.Point(148, 16)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(50, 13)
        Me.Label88.TabIndex = 0
        Me.Label88.Text = "Formular:"
        'ComboBox1
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"1. Domeniu de aplicare", "2. Referinte normative", "3. Termeni si definitii", "4.2.3 Controlul documentelor", "4.2.4 Controlul înregistrãrilor", "5.4.1 Obiectivele calitãtii", "5.6 Analiza efectuatã de management", "6.2 Resurse umane", "6.3 Infrastructurã", "7.2 Procese referitoare la relatia cu clientul", "7.3 Proiectare si dezvoltare", "7.4 Aprovizionare", "7.5 Productie si furnizare de servicii", "7.6 Controlul DMM", "8.2.1 Satisfactia clientului", "8.2.2 Audit intern", "8.2.3 Monitorizarea si mãsurarea proceselor", "8.3 Controlul produsului neconform", "8.5.2 Actiune corectivã", "8.5.3 Actiune preventivã"})
        Me.ComboBox1.Location = New System.Drawing.Point(168, 13)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(410, 21)
        Me.ComboBox1.TabIndex = 9
        'Label67
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(6, 16)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(156, 13)
        Me.Label67.TabIndex = 8
        Me.Label67.Text = "Capitole SR EN ISO 9001:2001"
        'GroupBox18
        Me.GroupBox18.Controls.Add(Me.Label62)
        Me.GroupBox18.Location = New System.Drawing.Point(6, 40)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(572, 223)
        Me.GroupBox18.TabIndex = 7
        Me.GroupBox18.TabStop = False
        'Label62
        Me.Label62.Location = New System.Drawing.Point(6, 85)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(560, 53)
        Me.Label62.TabIndex = 0
        Me.Label62.Text = "Selectati un capitol din standard pentru" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "a vizualiza/edita codificarea f" & _
            "ormularelor" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "corespunzãtoare lui."
        Me.Label62.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'GroupBox7
        Me.GroupBox7.Controls.Add(Me.CheckBox6)
        Me.GroupBox7.Controls.Add(Me.CheckBox5)
        Me.GroupBox7.Location = New System.Drawing.Point(6, 19)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(318, 69)
        Me.GroupBox7.TabIndex = 2
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Vizualizare Tabele"
        'CheckBox6
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Checked = True
        Me.CheckBox6.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox6.Location = New System.Drawing.Point(6, 42)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(216, 17)
        Me.CheckBox6.TabIndex = 3
        Me.CheckBox6.Text = "Auto-dimensioneazã coloanele tabelelor."
        Me.CheckBox6.UseVisualStyleBackColor = True
        'CheckBox5
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Location = New System.Drawing.Point(6, 19)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(307, 17)
        Me.CheckBox5.TabIndex = 2
        Me.CheckBox5.Text = "Salveazã dimensiunile coloanelor tabelelor la închiderea lor."
        Me.CheckBox5.UseVisualStyleBackColor = True
        'TabPage6
        Me.TabPage6.Controls.Add(Me.GroupBox3)
        Me.TabPage6.ImageIndex = 4
        Me.TabPage6.Location = New System.Drawing.Point(4, 23)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(602, 375)
        Me.TabPage6.TabIndex = 6
        Me.TabPage6.Text = "Organizatie"
        Me.TabPage6.UseVisualStyleBackColor = True
        'GroupBox3
        Me.GroupBox3.Controls.Add(Me.TextBox71)
        Me.GroupBox3.Controls.Add(Me.Label152)
        Me.GroupBox3.Controls.Add(Me.TextBox68)
        Me.GroupBox3.Controls.Add(Me.Label147)
        Me.GroupBox3.Controls.Add(Me.TextBox66)
        Me.GroupBox3.Controls.Add(Me.Label145)
        Me.GroupBox3.Controls.Add(Me.TextBox67)
        Me.GroupBox3.Controls.Add(Me.Label146)
        Me.GroupBox3.Controls.Add(Me.TextBox14)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.TextBox13)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.TextBox12)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.TextBox11)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.TextBox10)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.TextBox9)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.TextBox8)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.TextBox7)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.TextBox6)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.TextBox3)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox3.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(596, 369)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Informatii organizatie:"
        'TextBox71
        Me.TextBox71.Location = New System.Drawing.Point(470, 103)
        Me.TextBox71.Name = "TextBox71"
        Me.TextBox71.Size = New System.Drawing.Size(120, 20)
        Me.TextBox71.TabIndex = 4
        'Label152
        Me.Label152.AutoSize = True
        Me.Label152.Location = New System.Drawing.Point(428, 106)
        Me.Label152.Name = "Label152"
        Me.Label152.Size = New System.Drawing.Size(38, 13)
        Me.Label152.TabIndex = 26
        Me.Label152.Text = "E-mail:"
        'TextBox68
        Me.TextBox68.Location = New System.Drawing.Point(400, 155)
        Me.TextBox68.Name = "TextBox68"
        Me.TextBox68.Size = New System.Drawing.Size(190, 20)
        Me.TextBox68.TabIndex = 8
        'Label147
        Me.Label147.AutoSize = True
        Me.Label147.Location = New System.Drawing.Point(338, 158)
        Me.Label147.Name = "Label147"
        Me.Label147.Size = New System.Drawing.Size(56, 13)
        Me.Label147.TabIndex = 24
        Me.Label147.Text = "(part time):"
        'TextBox66
        Me.TextBox66.Location = New System.Drawing.Point(296, 103)
        Me.TextBox66.Name = "TextBox66"
        Me.TextBox66.Size = New System.Drawing.Size(120, 20)
        Me.TextBox66.TabIndex = 3
        'Label145
        Me.Label145.AutoSize = True
        Me.Label145.Location = New System.Drawing.Point(263, 106)
        Me.Label145.Name = "Label145"
        Me.Label145.Size = New System.Drawing.Size(27, 13)
        Me.Label145.TabIndex = 22
        Me.Label145.Text = "Fax:"
        'TextBox67
        Me.TextBox67.Location = New System.Drawing.Point(129, 103)
        Me.TextBox67.Name = "TextBox67"
        Me.TextBox67.Size = New System.Drawing.Size(120, 20)
        Me.TextBox67.TabIndex = 2
        'Label146
        Me.Label146.AutoSize = True
        Me.Label146.Location = New System.Drawing.Point(6, 106)
        Me.Label146.Name = "Label146"
        Me.Label146.Size = New System.Drawing.Size(46, 13)
        Me.Label146.TabIndex = 21
        Me.Label146.Text = "Telefon:"
        'TextBox14
        Me.TextBox14.Location = New System.Drawing.Point(129, 181)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(461, 20)
        Me.TextBox14.TabIndex = 9
        'Label20
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(6, 184)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(80, 13)
        Me.Label20.TabIndex = 18
        Me.Label20.Text = "Capitalul social:"
        'TextBox13
        Me.TextBox13.Location = New System.Drawing.Point(129, 285)
        Me.TextBox13.Multiline = True
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox13.Size = New System.Drawing.Size(461, 78)
        Me.TextBox13.TabIndex = 13
        'Label19
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(6, 288)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(103, 13)
        Me.Label19.TabIndex = 16
        Me.Label19.Text = "Activitãti secundare:"
        'TextBox12
        Me.TextBox12.Location = New System.Drawing.Point(129, 259)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(461, 20)
        Me.TextBox12.TabIndex = 12
        'Label18
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(6, 262)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(108, 13)
        Me.Label18.TabIndex = 14
        Me.Label18.Text = "Activitatea principalã:"
        'TextBox11
        Me.TextBox11.Location = New System.Drawing.Point(129, 233)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(461, 20)
        Me.TextBox11.TabIndex = 11
        'Label17
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(6, 236)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(96, 13)
        Me.Label17.TabIndex = 12
        Me.Label17.Text = "Domeniul principal:"
        'TextBox10
        Me.TextBox10.Location = New System.Drawing.Point(129, 207)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(461, 20)
        Me.TextBox10.TabIndex = 10
        'Label16
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(6, 210)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(73, 13)
        Me.Label16.TabIndex = 10
        Me.Label16.Text = "Anul înfiintarii:"
        'TextBox9
        Me.TextBox9.Location = New System.Drawing.Point(129, 155)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(190, 20)
        Me.TextBox9.TabIndex = 7
        'Label15
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(6, 158)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(108, 13)
        Me.Label15.TabIndex = 8
        Me.Label15.Text = "Nr. angajati (full time):"
        'TextBox8
        Me.TextBox8.Location = New System.Drawing.Point(400, 129)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(190, 20)
        Me.TextBox8.TabIndex = 6
        'Label14
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(338, 132)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(56, 13)
        Me.Label14.TabIndex = 6
        Me.Label14.Text = "Cod fiscal:"
        'TextBox7
        Me.TextBox7.Location = New System.Drawing.Point(129, 129)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(190, 20)
        Me.TextBox7.TabIndex = 5
        'Label13
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(6, 132)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(73, 13)
        Me.Label13.TabIndex = 4
        Me.Label13.Text = "Nr. înreg. RC:"
        'TextBox6
        Me.TextBox6.Location = New System.Drawing.Point(129, 39)
        Me.TextBox6.Multiline = True
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox6.Size = New System.Drawing.Size(461, 58)
        Me.TextBox6.TabIndex = 1
        'Label4
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 42)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(69, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Sediul social:"
        'TextBox3
        Me.TextBox3.Enabled = False
        Me.TextBox3.Location = New System.Drawing.Point(129, 13)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(461, 20)
        Me.TextBox3.TabIndex = 0
        'Label3
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(117, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Denumirea organizatiei:"
        'TabPage3
        Me.TabPage3.Controls.Add(Me.GroupBox4)
        Me.TabPage3.ImageIndex = 2
        Me.TabPage3.Location = New System.Drawing.Point(4, 23)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(602, 375)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Histogramã"
        Me.TabPage3.UseVisualStyleBackColor = True
        'GroupBox4
        Me.GroupBox4.Controls.Add(Me.Button62)
        Me.GroupBox4.Controls.Add(Me.PictureBox48)
        Me.GroupBox4.Controls.Add(Me.Label61)
        Me.GroupBox4.Controls.Add(Me.Label21)
        Me.GroupBox4.Controls.Add(Me.Button5)
        Me.GroupBox4.Controls.Add(Me.Button14)
        Me.GroupBox4.Controls.Add(Me.PictureBox6)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.Button12)
        Me.GroupBox4.Controls.Add(Me.PictureBox4)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.Button11)
        Me.GroupBox4.Controls.Add(Me.PictureBox3)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.Button10)
        Me.GroupBox4.Controls.Add(Me.PictureBox2)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.Button9)
        Me.GroupBox4.Controls.Add(Me.GroupBox5)
        Me.GroupBox4.Controls.Add(Me.PictureBox1)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox4.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(596, 369)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Culori histogramã:"
        'Button62
        Me.Button62.Location = New System.Drawing.Point(108, 158)
        Me.Button62.Name = "Button62"
        Me.Button62.Size = New System.Drawing.Size(75, 23)
        Me.Button62.TabIndex = 20
        Me.Button62.Text = "Alege..."
        Me.Button62.UseVisualStyleBackColor = True
        'PictureBox48
        Me.PictureBox48.BackColor = System.Drawing.Color.Black
        Me.PictureBox48.Location = New System.Drawing.Point(71, 160)
        Me.PictureBox48.Name = "PictureBox48"
        Me.PictureBox48.Size = New System.Drawing.Size(31, 21)
        Me.PictureBox48.TabIndex = 22
        Me.PictureBox48.TabStop = False
        'Label61
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(6, 163)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(58, 13)
        Me.Label61.TabIndex = 21
        Me.Label61.Text = "Înregistrãri:"
        'Label21
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(313, 344)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(266, 13)
        Me.Label21.TabIndex = 19
        Me.Label21.Text = "*Setãrile se aplicã indiferent de periodicitatea graficului."
        'Button5
        Me.Button5.Location = New System.Drawing.Point(6, 340)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(75, 23)
        Me.Button5.TabIndex = 18
        Me.Button5.Text = "Reseteazã"
        Me.Button5.UseVisualStyleBackColor = True
        'Button14
        Me.Button14.Location = New System.Drawing.Point(108, 129)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(75, 23)
        Me.Button14.TabIndex = 5
        Me.Button14.Text = "Alege..."
        Me.Button14.UseVisualStyleBackColor = True
        'PictureBox6
        Me.PictureBox6.BackColor = System.Drawing.Color.Black
        Me.PictureBox6.Location = New System.Drawing.Point(71, 131)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(31, 21)
        Me.PictureBox6.TabIndex = 17
        Me.PictureBox6.TabStop = False
        'Label12
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 134)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(59, 13)
        Me.Label12.TabIndex = 16
        Me.Label12.Text = "Titlu grafic:"
        'Button12
        Me.Button12.Location = New System.Drawing.Point(108, 100)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(75, 23)
        Me.Button12.TabIndex = 3
        Me.Button12.Text = "Alege..."
        Me.Button12.UseVisualStyleBackColor = True
        'PictureBox4
        Me.PictureBox4.BackColor = System.Drawing.Color.Black
        Me.PictureBox4.Location = New System.Drawing.Point(71, 102)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(31, 21)
        Me.PictureBox4.TabIndex = 11
        Me.PictureBox4.TabStop = False
        'Label10
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 105)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(50, 13)
        Me.Label10.TabIndex = 10
        Me.Label10.Text = "Gradatie:"
        'Button11
        Me.Button11.Location = New System.Drawing.Point(108, 73)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(75, 23)
        Me.Button11.TabIndex = 2
        Me.Button11.Text = "Alege..."
        Me.Button11.UseVisualStyleBackColor = True
        'PictureBox3
        Me.PictureBox3.BackColor = System.Drawing.Color.White
        Me.PictureBox3.Location = New System.Drawing.Point(71, 75)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(31, 21)
        Me.PictureBox3.TabIndex = 8
        Me.PictureBox3.TabStop = False
        'Label9
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 78)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(42, 13)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "Fundal:"
        'Button10
        Me.Button10.Location = New System.Drawing.Point(108, 46)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(75, 23)
        Me.Button10.TabIndex = 1
        Me.Button10.Text = "Alege..."
        Me.Button10.UseVisualStyleBackColor = True
        'PictureBox2
        Me.PictureBox2.BackColor = System.Drawing.Color.Black
        Me.PictureBox2.Location = New System.Drawing.Point(71, 48)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(31, 21)
        Me.PictureBox2.TabIndex = 5
        Me.PictureBox2.TabStop = False
        'Label8
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 51)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(28, 13)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "Axe:"
        'Button9
        Me.Button9.Location = New System.Drawing.Point(108, 19)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(75, 23)
        Me.Button9.TabIndex = 0
        Me.Button9.Text = "Alege..."
        Me.Button9.UseVisualStyleBackColor = True
        'GroupBox5
        Me.GroupBox5.Controls.Add(Me.picPreview)
        Me.GroupBox5.Location = New System.Drawing.Point(189, 19)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(401, 297)
        Me.GroupBox5.TabIndex = 2
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Exemplu:"
        'picPreview
        Me.picPreview.BackColor = System.Drawing.Color.White
        Me.picPreview.Location = New System.Drawing.Point(6, 19)
        Me.picPreview.Name = "picPreview"
        Me.picPreview.Size = New System.Drawing.Size(389, 272)
        Me.picPreview.TabIndex = 0
        Me.picPreview.TabStop = False
        'PictureBox1
        Me.PictureBox1.BackColor = System.Drawing.Color.Red
        Me.PictureBox1.Location = New System.Drawing.Point(71, 21)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(31, 21)
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        'Label7
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(32, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Bare:"
        'TabPage5
        Me.TabPage5.Controls.Add(Me.GroupBox8)
        Me.TabPage5.ImageIndex = 3
        Me.TabPage5.Location = New System.Drawing.Point(4, 23)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(602, 375)
        Me.TabPage5.TabIndex = 5
        Me.TabPage5.Text = "Pie"
        Me.TabPage5.UseVisualStyleBackColor = True
        'GroupBox8
        Me.GroupBox8.Controls.Add(Me.Label26)
        Me.GroupBox8.Controls.Add(Me.Button61)
        Me.GroupBox8.Controls.Add(Me.Button16)
        Me.GroupBox8.Controls.Add(Me.PictureBox8)
        Me.GroupBox8.Controls.Add(Me.Label22)
        Me.GroupBox8.Controls.Add(Me.Button17)
        Me.GroupBox8.Controls.Add(Me.PictureBox9)
        Me.GroupBox8.Controls.Add(Me.Button18)
        Me.GroupBox8.Controls.Add(Me.Label24)
        Me.GroupBox8.Controls.Add(Me.Label23)
        Me.GroupBox8.Controls.Add(Me.PictureBox10)
        Me.GroupBox8.Controls.Add(Me.GroupBox10)
        Me.GroupBox8.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(596, 369)
        Me.GroupBox8.TabIndex = 0
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Culori pie:"
        'Label26
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(313, 344)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(266, 13)
        Me.Label26.TabIndex = 72
        Me.Label26.Text = "*Setãrile se aplicã indiferent de periodicitatea graficului."
        'Button61
        Me.Button61.Location = New System.Drawing.Point(6, 340)
        Me.Button61.Name = "Button61"
        Me.Button61.Size = New System.Drawing.Size(75, 23)
        Me.Button61.TabIndex = 71
        Me.Button61.Text = "Reseteazã"
        Me.Button61.UseVisualStyleBackColor = True
        'Button16
        Me.Button16.Location = New System.Drawing.Point(108, 73)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(75, 23)
        Me.Button16.TabIndex = 17
        Me.Button16.Text = "Alege..."
        Me.Button16.UseVisualStyleBackColor = True
        'PictureBox8
        Me.PictureBox8.BackColor = System.Drawing.Color.Black
        Me.PictureBox8.Location = New System.Drawing.Point(71, 75)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(31, 21)
        Me.PictureBox8.TabIndex = 23
        Me.PictureBox8.TabStop = False
        'Label22
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(6, 78)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(58, 13)
        Me.Label22.TabIndex = 22
        Me.Label22.Text = "Înregistrãri:"
        'Button17
        Me.Button17.Location = New System.Drawing.Point(108, 46)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(75, 23)
        Me.Button17.TabIndex = 16
        Me.Button17.Text = "Alege..."
        Me.Button17.UseVisualStyleBackColor = True
        'PictureBox9
        Me.PictureBox9.BackColor = System.Drawing.Color.Black
        Me.PictureBox9.Location = New System.Drawing.Point(71, 48)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(31, 21)
        Me.PictureBox9.TabIndex = 21
        Me.PictureBox9.TabStop = False
        'Button18
        Me.Button18.Location = New System.Drawing.Point(108, 19)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(75, 23)
        Me.Button18.TabIndex = 15
        Me.Button18.Text = "Alege..."
        Me.Button18.UseVisualStyleBackColor = True
        'Label24
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(6, 24)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(46, 13)
        Me.Label24.TabIndex = 18
        Me.Label24.Text = "Culoare:"
        'Label23
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(6, 51)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(52, 13)
        Me.Label23.TabIndex = 20
        Me.Label23.Text = "Legendã:"
        'PictureBox10
        Me.PictureBox10.BackColor = System.Drawing.Color.White
        Me.PictureBox10.Location = New System.Drawing.Point(71, 21)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(31, 21)
        Me.PictureBox10.TabIndex = 19
        Me.PictureBox10.TabStop = False
        'GroupBox10
        Me.GroupBox10.Controls.Add(Me.picPiePreview)
        Me.GroupBox10.Location = New System.Drawing.Point(189, 19)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(401, 297)
        Me.GroupBox10.TabIndex = 7
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Exemplu:"
        'picPiePreview
        Me.picPiePreview.BackColor = System.Drawing.Color.White
        Me.picPiePreview.Location = New System.Drawing.Point(6, 19)
        Me.picPiePreview.Name = "picPiePreview"
        Me.picPiePreview.Size = New System.Drawing.Size(389, 272)
        Me.picPiePreview.TabIndex = 0
        Me.picPiePreview.TabStop = False
        'TabPage1
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.ImageIndex = 5
        Me.TabPage1.Location = New System.Drawing.Point(4, 23)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(602, 375)
        Me.TabPage1.TabIndex = 4
        Me.TabPage1.Text = "Excluderi"
        Me.TabPage1.UseVisualStyleBackColor = True
        'GroupBox1
        Me.GroupBox1.Controls.Add(Me.CheckBox11)
        Me.GroupBox1.Controls.Add(Me.CheckBox9)
        Me.GroupBox1.Controls.Add(Me.CheckBox8)
        Me.GroupBox1.Controls.Add(Me.CheckBox7)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(596, 369)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Excluderi din SR EN ISO 9001:2001"
        'CheckBox11
        Me.CheckBox11.AutoSize = True
        Me.CheckBox11.Location = New System.Drawing.Point(6, 88)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Size = New System.Drawing.Size(278, 17)
        Me.CheckBox11.TabIndex = 3
        Me.CheckBox11.Text = "7.6 Controlul dispozitivelor de mãsurare si monitorizare"
        Me.CheckBox11.UseVisualStyleBackColor = True
        'CheckBox9
        Me.CheckBox9.AutoSize = True
        Me.CheckBox9.Location = New System.Drawing.Point(6, 65)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(154, 17)
        Me.CheckBox9.TabIndex = 2
        Me.CheckBox9.Text = "7.5.4 Proprietatea clientului"
        Me.CheckBox9.UseVisualStyleBackColor = True
        'CheckBox8
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.Location = New System.Drawing.Point(6, 42)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(329, 17)
        Me.CheckBox8.TabIndex = 1
        Me.CheckBox8.Text = "7.5.2 Validarea proceselor de productie si de furnizare de servicii"
        Me.CheckBox8.UseVisualStyleBackColor = True
        'CheckBox7
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Location = New System.Drawing.Point(6, 19)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(92, 17)
        Me.CheckBox7.TabIndex = 0
        Me.CheckBox7.Text = "7.3 Proiectare"
        Me.CheckBox7.UseVisualStyleBackColor = True
        'ImageList1
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "genereal.ico")
        Me.ImageList1.Images.SetKeyName(1, "fisiere_externe.ico")
        Me.ImageList1.Images.SetKeyName(2, "histograma.ico")
        Me.ImageList1.Images.SetKeyName(3, "pie.ico")
        Me.ImageList1.Images.SetKeyName(4, "organizatie.ico")
        Me.ImageList1.Images.SetKeyName(5, "excluderi.ico")
        'CheckBox3
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(9, 125)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(112, 17)
        Me.CheckBox3.TabIndex = 5
        Me.CheckBox3.Text = "Deschide automat"
        Me.CheckBox3.UseVisualStyleBackColor = True
        'Button7
        Me.Button7.Location = New System.Drawing.Point(360, 99)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(65, 20)
        Me.Button7.TabIndex = 4
        Me.Button7.Text = "Cautã..."
        Me.Button7.UseVisualStyleBackColor = True
        'TextBox4
        Me.TextBox4.Location = New System.Drawing.Point(9, 99)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.ReadOnly = True
        Me.TextBox4.Size = New System.Drawing.Size(345, 20)
        Me.TextBox4.TabIndex = 3
        'Label5
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 83)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(309, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Locatia fisierului care contine angajamentul Directorului General:"
        'CheckBox4
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(9, 58)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(112, 17)
        Me.CheckBox4.TabIndex = 2
        Me.CheckBox4.Text = "Deschide automat"
        Me.CheckBox4.UseVisualStyleBackColor = True
        'Button8
        Me.Button8.Location = New System.Drawing.Point(360, 32)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(65, 20)
        Me.Button8.TabIndex = 1
        Me.Button8.Text = "Cautã..."
        Me.Button8.UseVisualStyleBackColor = True
        'TextBox5
        Me.TextBox5.Location = New System.Drawing.Point(9, 32)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.ReadOnly = True
        Me.TextBox5.Size = New System.Drawing.Size(345, 20)
        Me.TextBox5.TabIndex = 0
        'Label6
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(276, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Locatia fisierului care contine politica în domeniul calitãtii:"
        'PictureBox12
        Me.PictureBox12.BackColor = System.Drawing.Color.White
        Me.PictureBox12.Location = New System.Drawing.Point(6, 19)
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Size = New System.Drawing.Size(226, 138)
        Me.PictureBox12.TabIndex = 0
        Me.PictureBox12.TabStop = False
        'Button29
        Me.Button29.Location = New System.Drawing.Point(279, 164)
        Me.Button29.Name = "Button29"
        Me.Button29.Size = New System.Drawing.Size(53, 23)
        Me.Button29.TabIndex = 60
        Me.Button29.Text = "Alege..."
        Me.Button29.UseVisualStyleBackColor = True
        'PictureBox21
        Me.PictureBox21.BackColor = System.Drawing.Color.Cyan
        Me.PictureBox21.Location = New System.Drawing.Point(242, 166)
        Me.PictureBox21.Name = "PictureBox21"
        Me.PictureBox21.Size = New System.Drawing.Size(31, 21)
        Me.PictureBox21.TabIndex = 61
        Me.PictureBox21.TabStop = False
        'Label34
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(173, 169)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(61, 13)
        Me.Label34.TabIndex = 59
        Me.Label34.Text = "Decembrie:"
        'Button30
        Me.Button30.Location = New System.Drawing.Point(112, 164)
        Me.Button30.Name = "Button30"
        Me.Button30.Size = New System.Drawing.Size(53, 23)
        Me.Button30.TabIndex = 57
        Me.Button30.Text = "Alege..."
        Me.Button30.UseVisualStyleBackColor = True
        'PictureBox22
        Me.PictureBox22.BackColor = System.Drawing.Color.Salmon
        Me.PictureBox22.Location = New System.Drawing.Point(75, 166)
        Me.PictureBox22.Name = "PictureBox22"
        Me.PictureBox22.Size = New System.Drawing.Size(31, 21)
        Me.PictureBox22.TabIndex = 58
        Me.PictureBox22.TabStop = False
        'Label35
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(6, 169)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(33, 13)
        Me.Label35.TabIndex = 56
        Me.Label35.Text = "Iunie:"
        'Button31
        Me.Button31.Location = New System.Drawing.Point(279, 135)
        Me.Button31.Name = "Button31"
        Me.Button31.Size = New System.Drawing.Size(53, 23)
        Me.Button31.TabIndex = 54
        Me.Button31.Text = "Alege..."
        Me.Button31.UseVisualStyleBackColor = True
        'PictureBox23
        Me.PictureBox23.BackColor = System.Drawing.Color.Yellow
        Me.PictureBox23.Location = New System.Drawing.Point(242, 137)
        Me.PictureBox23.Name = "PictureBox23"
        Me.PictureBox23.Size = New System.Drawing.Size(31, 21)
        Me.PictureBox23.TabIndex = 55
        Me.PictureBox23.TabStop = False
        'Label36
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(173, 140)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(57, 13)
        Me.Label36.TabIndex = 53
        Me.Label36.Text = "Noiembrie:"
        'Button32
        Me.Button32.Location = New System.Drawing.Point(112, 135)
        Me.Button32.Name = "Button32"
        Me.Button32.Size = New System.Drawing.Size(53, 23)
        Me.Button32.TabIndex = 51
        Me.Button32.Text = "Alege..."
        Me.Button32.UseVisualStyleBackColor = True
        'PictureBox24
        Me.PictureBox24.BackColor = System.Drawing.Color.Plum
        Me.PictureBox24.Location = New System.Drawing.Point(75, 137)
        Me.PictureBox24.Name = "PictureBox24"
        Me.PictureBox24.Size = New System.Drawing.Size(31, 21)
        Me.PictureBox24.TabIndex = 52
        Me.PictureBox24.TabStop = False
        'Label37
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(6, 140)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(27, 13)
        Me.Label37.TabIndex = 50
        Me.Label37.Text = "Mai:"
        'Button33
        Me.Button33.Location = New System.Drawing.Point(279, 106)
        Me.Button33.Name = "Button33"
        Me.Button33.Size = New System.Drawing.Size(53, 23)
        Me.Button33.TabIndex = 48
        Me.Button33.Text = "Alege..."
        Me.Button33.UseVisualStyleBackColor = True
        'PictureBox25
        Me.PictureBox25.BackColor = System.Drawing.Color.Magenta
        Me.PictureBox25.Location = New System.Drawing.Point(242, 108)
        Me.PictureBox25.Name = "PictureBox25"
        Me.PictureBox25.Size = New System.Drawing.Size(31, 21)
        Me.PictureBox25.TabIndex = 49
        Me.PictureBox25.TabStop = False
        'Label38
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(173, 111)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(58, 13)
        Me.Label38.TabIndex = 47
        Me.Label38.Text = "Octombrie:"
        'Button34
        Me.Button34.Location = New System.Drawing.Point(112, 106)
        Me.Button34.Name = "Button34"
        Me.Button34.Size = New System.Drawing.Size(53, 23)
        Me.Button34.TabIndex = 45
        Me.Button34.Text = "Alege..."
        Me.Button34.UseVisualStyleBackColor = True
        'PictureBox26
        Me.PictureBox26.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.PictureBox26.Location = New System.Drawing.Point(75, 108)
        Me.PictureBox26.Name = "PictureBox26"
        Me.PictureBox26.Size = New System.Drawing.Size(31, 21)
        Me.PictureBox26.TabIndex = 46
        Me.PictureBox26.TabStop = False
        'Label39
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(6, 111)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(38, 13)
        Me.Label39.TabIndex = 44
        Me.Label39.Text = "Aprilie:"
        'Button35
        Me.Button35.Location = New System.Drawing.Point(279, 77)
        Me.Button35.Name = "Button35"
        Me.Button35.Size = New System.Drawing.Size(53, 23)
        Me.Button35.TabIndex = 42
        Me.Button35.Text = "Alege..."
        Me.Button35.UseVisualStyleBackColor = True
        'PictureBox27
        Me.PictureBox27.BackColor = System.Drawing.Color.Blue
        Me.PictureBox27.Location = New System.Drawing.Point(242, 79)
        Me.PictureBox27.Name = "PictureBox27"
        Me.PictureBox27.Size = New System.Drawing.Size(31, 21)
        Me.PictureBox27.TabIndex = 43
        Me.PictureBox27.TabStop = False
        'Label40
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(173, 82)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(63, 13)
        Me.Label40.TabIndex = 41
        Me.Label40.Text = "Septembrie:"
        'Button36
        Me.Button36.Location = New System.Drawing.Point(112, 77)
        Me.Button36.Name = "Button36"
        Me.Button36.Size = New System.Drawing.Size(53, 23)
        Me.Button36.TabIndex = 39
        Me.Button36.Text = "Alege..."
        Me.Button36.UseVisualStyleBackColor = True
        'PictureBox28
        Me.PictureBox28.BackColor = System.Drawing.Color.LightYellow
        Me.PictureBox28.Location = New System.Drawing.Point(75, 79)
        Me.PictureBox28.Name = "PictureBox28"
        Me.PictureBox28.Size = New System.Drawing.Size(31, 21)
        Me.PictureBox28.TabIndex = 40
        Me.PictureBox28.TabStop = False
        'Label41
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(6, 82)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(39, 13)
        Me.Label41.TabIndex = 38
        Me.Label41.Text = "Martie:"
        'Button37
        Me.Button37.Location = New System.Drawing.Point(279, 48)
        Me.Button37.Name = "Button37"
        Me.Button37.Size = New System.Drawing.Size(53, 23)
        Me.Button37.TabIndex = 36
        Me.Button37.Text = "Alege..."
        Me.Button37.UseVisualStyleBackColor = True
        'PictureBox29
        Me.PictureBox29.BackColor = System.Drawing.Color.LightSteelBlue
        Me.PictureBox29.Location = New System.Drawing.Point(242, 50)
        Me.PictureBox29.Name = "PictureBox29"
        Me.PictureBox29.Size = New System.Drawing.Size(31, 21)
        Me.PictureBox29.TabIndex = 37
        Me.PictureBox29.TabStop = False
        'Label42
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(173, 53)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(43, 13)
        Me.Label42.TabIndex = 35
        Me.Label42.Text = "August:"
        'Button38
        Me.Button38.Location = New System.Drawing.Point(112, 48)
        Me.Button38.Name = "Button38"
        Me.Button38.Size = New System.Drawing.Size(53, 23)
        Me.Button38.TabIndex = 33
        Me.Button38.Text = "Alege..."
        Me.Button38.UseVisualStyleBackColor = True
        'PictureBox30
        Me.PictureBox30.BackColor = System.Drawing.Color.Crimson
        Me.PictureBox30.Location = New System.Drawing.Point(75, 50)
        Me.PictureBox30.Name = "PictureBox30"
        Me.PictureBox30.Size = New System.Drawing.Size(31, 21)
        Me.PictureBox30.TabIndex = 34
        Me.PictureBox30.TabStop = False
        'Label43
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(6, 53)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(54, 13)
        Me.Label43.TabIndex = 32
        Me.Label43.Text = "Februarie:"
        'Button39
        Me.Button39.Location = New System.Drawing.Point(279, 19)
        Me.Button39.Name = "Button39"
        Me.Button39.Size = New System.Drawing.Size(53, 23)
        Me.Button39.TabIndex = 30
        Me.Button39.Text = "Alege..."
        Me.Button39.UseVisualStyleBackColor = True
        'PictureBox31
        Me.PictureBox31.BackColor = System.Drawing.Color.RoyalBlue
        Me.PictureBox31.Location = New System.Drawing.Point(242, 21)
        Me.PictureBox31.Name = "PictureBox31"
        Me.PictureBox31.Size = New System.Drawing.Size(31, 21)
        Me.PictureBox31.TabIndex = 31
        Me.PictureBox31.TabStop = False
        'Label44
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(173, 24)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(29, 13)
        Me.Label44.TabIndex = 29
        Me.Label44.Text = "Iulie:"
        'Button40
        Me.Button40.Location = New System.Drawing.Point(9, 284)
        Me.Button40.Name = "Button40"
        Me.Button40.Size = New System.Drawing.Size(75, 23)
        Me.Button40.TabIndex = 28
        Me.Button40.Text = "Reseteazã"
        Me.Button40.UseVisualStyleBackColor = True
        'Button41
        Me.Button41.Location = New System.Drawing.Point(112, 19)
        Me.Button41.Name = "Button41"
        Me.Button41.Size = New System.Drawing.Size(53, 23)
        Me.Button41.TabIndex = 4
        Me.Button41.Text = "Alege..."
        Me.Button41.UseVisualStyleBackColor = True
        'PictureBox32
        Me.PictureBox32.BackColor = System.Drawing.Color.MediumSlateBlue
        Me.PictureBox32.Location = New System.Drawing.Point(75, 21)
        Me.PictureBox32.Name = "PictureBox32"
        Me.PictureBox32.Size = New System.Drawing.Size(31, 21)
        Me.PictureBox32.TabIndex = 5
        Me.PictureBox32.TabStop = False
        'Label45
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(6, 24)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(48, 13)
        Me.Label45.TabIndex = 3
        Me.Label45.Text = "Ianuarie:"
        'frmOptiuni
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(634, 455)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOptiuni"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Optiuni"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.GroupBox27.ResumeLayout(False)
        Me.GroupBox27.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox24.ResumeLayout(False)
        Me.GroupBox24.PerformLayout()
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox20.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox22.PerformLayout()
        Me.GroupBox33.ResumeLayout(False)
        Me.GroupBox33.PerformLayout()
        Me.GroupBox32.ResumeLayout(False)
        Me.GroupBox32.PerformLayout()
        Me.GroupBox23.ResumeLayout(False)
        Me.GroupBox23.PerformLayout()
        Me.GroupBox25.ResumeLayout(False)
        Me.GroupBox25.PerformLayout()
        Me.GroupBox29.ResumeLayout(False)
        Me.GroupBox29.PerformLayout()
        Me.GroupBox30.ResumeLayout(False)
        Me.GroupBox30.PerformLayout()
        Me.GroupBox28.ResumeLayout(False)
        Me.GroupBox28.PerformLayout()
        Me.GroupBox31.ResumeLayout(False)
        Me.GroupBox31.PerformLayout()
        Me.GroupBox26.ResumeLayout(False)
        Me.GroupBox26.PerformLayout()
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox21.PerformLayout()
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.PictureBox48, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.picPreview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox10.ResumeLayout(False)
        CType(Me.picPiePreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox32, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private components As System.ComponentModel.IContainer
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox27 As System.Windows.Forms.GroupBox
    Friend WithEvents Label103 As System.Windows.Forms.Label
    Friend WithEvents Label109 As System.Windows.Forms.Label
    Friend WithEvents Label110 As System.Windows.Forms.Label
    Friend WithEvents GroupBox24 As System.Windows.Forms.GroupBox
    Friend WithEvents Label96 As System.Windows.Forms.Label
    Friend WithEvents Label97 As System.Windows.Forms.Label
    Friend WithEvents Label98 As System.Windows.Forms.Label
    Friend WithEvents GroupBox22 As System.Windows.Forms.GroupBox
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents Label90 As System.Windows.Forms.Label
    Friend WithEvents Label91 As System.Windows.Forms.Label
    Friend WithEvents Label92 As System.Windows.Forms.Label
    Friend WithEvents Label93 As System.Windows.Forms.Label
    Friend WithEvents Label94 As System.Windows.Forms.Label
    Friend WithEvents Label95 As System.Windows.Forms.Label
    Friend WithEvents GroupBox23 As System.Windows.Forms.GroupBox
    Friend WithEvents Label89 As System.Windows.Forms.Label
    Friend WithEvents Label100 As System.Windows.Forms.Label
    Friend WithEvents Label101 As System.Windows.Forms.Label
    Friend WithEvents GroupBox25 As System.Windows.Forms.GroupBox
    Friend WithEvents Label99 As System.Windows.Forms.Label
    Friend WithEvents Label106 As System.Windows.Forms.Label
    Friend WithEvents Label107 As System.Windows.Forms.Label
    Friend WithEvents Label108 As System.Windows.Forms.Label
    Friend WithEvents GroupBox29 As System.Windows.Forms.GroupBox
    Friend WithEvents Label114 As System.Windows.Forms.Label
    Friend WithEvents Label115 As System.Windows.Forms.Label
    Friend WithEvents Label116 As System.Windows.Forms.Label
    Friend WithEvents GroupBox30 As System.Windows.Forms.GroupBox
    Friend WithEvents Label117 As System.Windows.Forms.Label
    Friend WithEvents Label118 As System.Windows.Forms.Label
    Friend WithEvents Label119 As System.Windows.Forms.Label
    Friend WithEvents GroupBox28 As System.Windows.Forms.GroupBox
    Friend WithEvents Label128 As System.Windows.Forms.Label
    Friend WithEvents Label127 As System.Windows.Forms.Label
    Friend WithEvents Label126 As System.Windows.Forms.Label
    Friend WithEvents Label125 As System.Windows.Forms.Label
    Friend WithEvents Label124 As System.Windows.Forms.Label
    Friend WithEvents Label123 As System.Windows.Forms.Label
    Friend WithEvents Label111 As System.Windows.Forms.Label
    Friend WithEvents Label112 As System.Windows.Forms.Label
    Friend WithEvents Label113 As System.Windows.Forms.Label
    Friend WithEvents GroupBox31 As System.Windows.Forms.GroupBox
    Friend WithEvents Label120 As System.Windows.Forms.Label
    Friend WithEvents Label121 As System.Windows.Forms.Label
    Friend WithEvents Label122 As System.Windows.Forms.Label
    Friend WithEvents GroupBox26 As System.Windows.Forms.GroupBox
    Friend WithEvents Label102 As System.Windows.Forms.Label
    Friend WithEvents Label104 As System.Windows.Forms.Label
    Friend WithEvents Label105 As System.Windows.Forms.Label
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents Label87 As System.Windows.Forms.Label
    Friend WithEvents Label88 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents PictureBox12 As System.Windows.Forms.PictureBox
    Friend WithEvents Button29 As System.Windows.Forms.Button
    Friend WithEvents PictureBox21 As System.Windows.Forms.PictureBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
End Class
