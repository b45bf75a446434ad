<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddFP
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
        Me.Label4 = New System.Windows.Forms.Label
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.TextBox6 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.TextBox7 = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker
        Me.RadioButton3 = New System.Windows.Forms.RadioButton
        Me.RadioButton4 = New System.Windows.Forms.RadioButton
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.TextBox8 = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.TextBox9 = New System.Windows.Forms.TextBox
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.DataGridView2 = New System.Windows.Forms.DataGridView
        Me.DataGridView3 = New System.Windows.Forms.DataGridView
        Me.DataGridView4 = New System.Windows.Forms.DataGridView
        Me.Label11 = New System.Windows.Forms.Label
        Me.TextBox10 = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.TextBox11 = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.DateTimePicker3 = New System.Windows.Forms.DateTimePicker
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.RadioButton1, Me.RadioButton2, Me.TextBox4})
        Me.GroupBox1.Location = New System.Drawing.Point(10, 116)
        Me.GroupBox1.Size = New System.Drawing.Size(490, 70)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.Text = "Domiciliul:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label5, Me.TextBox5, Me.Label6, Me.TextBox6, Me.Label7, Me.TextBox7, Me.Label8, Me.DateTimePicker2})
        Me.GroupBox2.Location = New System.Drawing.Point(10, 190)
        Me.GroupBox2.Size = New System.Drawing.Size(490, 72)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.Text = "Carte identitate:"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.AddRange(New System.Windows.Forms.Control() {Me.RadioButton3, Me.RadioButton4})
        Me.GroupBox3.Location = New System.Drawing.Point(10, 266)
        Me.GroupBox3.Size = New System.Drawing.Size(240, 74)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabIndex = 6
        Me.GroupBox3.Text = "Starea civilã:"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.AddRange(New System.Windows.Forms.Control() {Me.CheckBox1, Me.Label9, Me.TextBox8, Me.Label10, Me.TextBox9})
        Me.GroupBox4.Location = New System.Drawing.Point(260, 266)
        Me.GroupBox4.Size = New System.Drawing.Size(240, 74)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabIndex = 7
        Me.GroupBox4.Text = "Permis de conducere:"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabPage1, Me.TabPage2, Me.TabPage3, Me.TabPage4, Me.TabPage5, Me.TabPage6})
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Size = New System.Drawing.Size(530, 380)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.TextBox1, Me.Label2, Me.TextBox2, Me.Label3, Me.DateTimePicker1, Me.Label4, Me.TextBox3, Me.GroupBox1, Me.GroupBox2, Me.GroupBox3, Me.GroupBox4})
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Date generale"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.AddRange(New System.Windows.Forms.Control() {Me.DataGridView1})
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Studii"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.AddRange(New System.Windows.Forms.Control() {Me.DataGridView2})
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Experientã"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.Controls.AddRange(New System.Windows.Forms.Control() {Me.DataGridView3})
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Limbi strãine"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        Me.TabPage5.Controls.AddRange(New System.Windows.Forms.Control() {Me.DataGridView4})
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Informaticã"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'TabPage6
        '
        Me.TabPage6.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label11, Me.TextBox10, Me.Label12, Me.TextBox11, Me.Label13, Me.DateTimePicker3})
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Diverse"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(10, 14)
        Me.Label1.Size = New System.Drawing.Size(115, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Numele:"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(130, 12)
        Me.TextBox1.Size = New System.Drawing.Size(370, 20)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(10, 40)
        Me.Label2.Size = New System.Drawing.Size(115, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Prenumele:"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(130, 38)
        Me.TextBox2.Size = New System.Drawing.Size(370, 20)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(10, 66)
        Me.Label3.Size = New System.Drawing.Size(115, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Data nasterii:"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(130, 64)
        Me.DateTimePicker1.Size = New System.Drawing.Size(120, 20)
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker1.CustomFormat = "dd/MM/yyyy"
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(10, 92)
        Me.Label4.Size = New System.Drawing.Size(115, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Locul nasterii:"
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(130, 90)
        Me.TextBox3.Size = New System.Drawing.Size(370, 20)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.TabIndex = 3
        '
        'RadioButton1
        '
        Me.RadioButton1.Location = New System.Drawing.Point(10, 18)
        Me.RadioButton1.Size = New System.Drawing.Size(80, 20)
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.Text = "Stabil"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(100, 18)
        Me.RadioButton2.Size = New System.Drawing.Size(80, 20)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.Text = "Flotant"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(10, 42)
        Me.TextBox4.Size = New System.Drawing.Size(470, 20)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(10, 20)
        Me.Label5.Size = New System.Drawing.Size(40, 18)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Seria:"
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(52, 18)
        Me.TextBox5.Size = New System.Drawing.Size(50, 20)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(110, 20)
        Me.Label6.Size = New System.Drawing.Size(55, 18)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Numãrul:"
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(167, 18)
        Me.TextBox6.Size = New System.Drawing.Size(80, 20)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(255, 20)
        Me.Label7.Size = New System.Drawing.Size(55, 18)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Eliberat:"
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(312, 18)
        Me.TextBox7.Size = New System.Drawing.Size(168, 20)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.TabIndex = 2
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(10, 46)
        Me.Label8.Size = New System.Drawing.Size(95, 18)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Data eliberãrii:"
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Location = New System.Drawing.Point(110, 44)
        Me.DateTimePicker2.Size = New System.Drawing.Size(120, 20)
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker2.CustomFormat = "dd/MM/yyyy"
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.TabIndex = 3
        '
        'RadioButton3
        '
        Me.RadioButton3.Location = New System.Drawing.Point(10, 20)
        Me.RadioButton3.Size = New System.Drawing.Size(110, 20)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.TabIndex = 0
        Me.RadioButton3.Text = "Cãsãtorit(ã)"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.Location = New System.Drawing.Point(10, 44)
        Me.RadioButton4.Size = New System.Drawing.Size(110, 20)
        Me.RadioButton4.Checked = True
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.TabIndex = 1
        Me.RadioButton4.Text = "Necãsãtorit(ã)"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(10, 20)
        Me.CheckBox1.Size = New System.Drawing.Size(60, 20)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.TabIndex = 0
        Me.CheckBox1.Text = "Da"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(10, 46)
        Me.Label9.Size = New System.Drawing.Size(60, 18)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "Categoria:"
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(72, 44)
        Me.TextBox8.Size = New System.Drawing.Size(40, 20)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(122, 46)
        Me.Label10.Size = New System.Drawing.Size(35, 18)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "Anul:"
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(160, 44)
        Me.TextBox9.Size = New System.Drawing.Size(60, 20)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.TabIndex = 2
        '
        'DataGridView1
        '
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.TabIndex = 0
        '
        'DataGridView2
        '
        Me.DataGridView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.TabIndex = 0
        '
        'DataGridView3
        '
        Me.DataGridView3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView3.Name = "DataGridView3"
        Me.DataGridView3.TabIndex = 0
        '
        'DataGridView4
        '
        Me.DataGridView4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView4.Name = "DataGridView4"
        Me.DataGridView4.TabIndex = 0
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(10, 14)
        Me.Label11.Size = New System.Drawing.Size(115, 18)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "Diverse:"
        '
        'TextBox10
        '
        Me.TextBox10.Location = New System.Drawing.Point(130, 12)
        Me.TextBox10.Size = New System.Drawing.Size(370, 150)
        Me.TextBox10.Multiline = True
        Me.TextBox10.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.TabIndex = 0
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(10, 174)
        Me.Label12.Size = New System.Drawing.Size(115, 18)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "Întocmit:"
        '
        'TextBox11
        '
        Me.TextBox11.Location = New System.Drawing.Point(130, 172)
        Me.TextBox11.Size = New System.Drawing.Size(370, 20)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.TabIndex = 1
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(10, 200)
        Me.Label13.Size = New System.Drawing.Size(115, 18)
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "Data:"
        '
        'DateTimePicker3
        '
        Me.DateTimePicker3.Location = New System.Drawing.Point(130, 198)
        Me.DateTimePicker3.Size = New System.Drawing.Size(120, 20)
        Me.DateTimePicker3.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker3.CustomFormat = "dd/MM/yyyy"
        Me.DateTimePicker3.Name = "DateTimePicker3"
        Me.DateTimePicker3.TabIndex = 2
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(12, 402)
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.Name = "Button3"
        Me.Button3.TabIndex = 3
        Me.Button3.Text = "&Reseteazã"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(386, 402)
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.Name = "Button2"
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "&Adaugã"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(467, 402)
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.Name = "Button1"
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Î&nchide"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "isoassist.chm"
        '
        'frmAddFP
        '
        Me.AcceptButton = Me.Button2
        Me.CancelButton = Me.Button1
        Me.ClientSize = New System.Drawing.Size(554, 437)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabControl1, Me.Button2, Me.Button1, Me.Button3})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAddFP"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Adaugã fisã personalã"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView3 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView4 As System.Windows.Forms.DataGridView
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker3 As System.Windows.Forms.DateTimePicker
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
End Class
