<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("1. Domeniu de aplicare")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("2. Referinte normative")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("3. Termeni si definitii")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("4.2.3 Controlul documentelor")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("4.2.4 Controlul înregistrãrilor")
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("4. Sistem de management al calitãtii", New System.Windows.Forms.TreeNode() {TreeNode4, TreeNode5})
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("5.4.1 Obiectivele calitãtii")
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("5.4 Planificare", New System.Windows.Forms.TreeNode() {TreeNode7})
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("5.6 Analiza efectuatã de management")
        Dim TreeNode10 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("5. Responsabilitatea managementului", New System.Windows.Forms.TreeNode() {TreeNode8, TreeNode9})
        Dim TreeNode11 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("6.2 Resurse umane")
        Dim TreeNode12 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("6.3 Infrastructurã")
        Dim TreeNode13 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("6. Managementul resurselor", New System.Windows.Forms.TreeNode() {TreeNode11, TreeNode12})
        Dim TreeNode14 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("7.2 Procese referitoare la relatia cu clientul")
        Dim TreeNode15 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("7.3 Proiectare si dezvoltare")
        Dim TreeNode16 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("7.4 Aprovizionare")
        Dim TreeNode17 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("7.5 Productie si furnizare de servicii")
        Dim TreeNode18 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("7.6 Controlul DMM")
        Dim TreeNode21 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("7. Realizarea produsului", New System.Windows.Forms.TreeNode() {TreeNode14, TreeNode15, TreeNode16, TreeNode17, TreeNode18})
        Dim TreeNode39 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("8.2.1 Satisfactia clientului")
        Dim TreeNode40 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("8.2.2 Audit intern")
        Dim TreeNode41 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("8.2.3 Monitorizarea si mãsurarea proceselor")
        Dim TreeNode42 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("8.2 Monitorizare si mãsurare", New System.Windows.Forms.TreeNode() {TreeNode39, TreeNode40, TreeNode41})
        Dim TreeNode43 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("8.3 Controlul produsului neconform")
        Dim TreeNode44 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("8.5.2 Actiune corectivã")
        Dim TreeNode45 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("8.5.3 Actiune preventivã")
        Dim TreeNode46 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("8.5 Îmbunãtãtire", New System.Windows.Forms.TreeNode() {TreeNode44, TreeNode45})
        Dim TreeNode47 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("8. Mãsurare, analizã si îmbunãtãtire", New System.Windows.Forms.TreeNode() {TreeNode42, TreeNode43, TreeNode46})
        Dim TreeNode48 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("SR EN ISO 9001:2001             ", New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3, TreeNode6, TreeNode10, TreeNode13, TreeNode21, TreeNode47})
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FisierToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.IesireToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UnelteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OptiuniToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.CalculatorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NotepadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AjutorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AjutorToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.DespreIsoAssistToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label57 = New System.Windows.Forms.Label
        Me.Button57 = New System.Windows.Forms.Button
        Me.Label56 = New System.Windows.Forms.Label
        Me.Button56 = New System.Windows.Forms.Button
        Me.Label55 = New System.Windows.Forms.Label
        Me.Button55 = New System.Windows.Forms.Button
        Me.Label54 = New System.Windows.Forms.Label
        Me.Button54 = New System.Windows.Forms.Button
        Me.Label53 = New System.Windows.Forms.Label
        Me.Button53 = New System.Windows.Forms.Button
        Me.Label13 = New System.Windows.Forms.Label
        Me.Button13 = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Button7 = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Button4 = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.Button5 = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.Button3 = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Button2 = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.Button30 = New System.Windows.Forms.Button
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label52 = New System.Windows.Forms.Label
        Me.Button52 = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.Button8 = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.Button9 = New System.Windows.Forms.Button
        Me.Label10 = New System.Windows.Forms.Label
        Me.Button10 = New System.Windows.Forms.Button
        Me.Label11 = New System.Windows.Forms.Label
        Me.Button11 = New System.Windows.Forms.Button
        Me.Label37 = New System.Windows.Forms.Label
        Me.Button37 = New System.Windows.Forms.Button
        Me.Label35 = New System.Windows.Forms.Label
        Me.Button35 = New System.Windows.Forms.Button
        Me.Label14 = New System.Windows.Forms.Label
        Me.Button14 = New System.Windows.Forms.Button
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Label42 = New System.Windows.Forms.Label
        Me.Button42 = New System.Windows.Forms.Button
        Me.Label16 = New System.Windows.Forms.Label
        Me.Button16 = New System.Windows.Forms.Button
        Me.Label17 = New System.Windows.Forms.Label
        Me.Button17 = New System.Windows.Forms.Button
        Me.Label18 = New System.Windows.Forms.Label
        Me.Button18 = New System.Windows.Forms.Button
        Me.Label19 = New System.Windows.Forms.Label
        Me.Button19 = New System.Windows.Forms.Button
        Me.Label22 = New System.Windows.Forms.Label
        Me.Button22 = New System.Windows.Forms.Button
        Me.Label23 = New System.Windows.Forms.Label
        Me.Button23 = New System.Windows.Forms.Button
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.Button25 = New System.Windows.Forms.Button
        Me.Label26 = New System.Windows.Forms.Label
        Me.Button26 = New System.Windows.Forms.Button
        Me.Label27 = New System.Windows.Forms.Label
        Me.Button27 = New System.Windows.Forms.Button
        Me.Label28 = New System.Windows.Forms.Label
        Me.Button28 = New System.Windows.Forms.Button
        Me.Label29 = New System.Windows.Forms.Label
        Me.Button29 = New System.Windows.Forms.Button
        Me.Label20 = New System.Windows.Forms.Label
        Me.Button20 = New System.Windows.Forms.Button
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.Label59 = New System.Windows.Forms.Label
        Me.Button59 = New System.Windows.Forms.Button
        Me.Label24 = New System.Windows.Forms.Label
        Me.Button24 = New System.Windows.Forms.Button
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Button6 = New System.Windows.Forms.Button
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.Button31 = New System.Windows.Forms.Button
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Button15 = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.Label48 = New System.Windows.Forms.Label
        Me.Button48 = New System.Windows.Forms.Button
        Me.Label47 = New System.Windows.Forms.Label
        Me.Button47 = New System.Windows.Forms.Button
        Me.Label45 = New System.Windows.Forms.Label
        Me.Button45 = New System.Windows.Forms.Button
        Me.Label44 = New System.Windows.Forms.Label
        Me.Button44 = New System.Windows.Forms.Button
        Me.Label34 = New System.Windows.Forms.Label
        Me.Button34 = New System.Windows.Forms.Button
        Me.Label33 = New System.Windows.Forms.Label
        Me.Button33 = New System.Windows.Forms.Button
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.Label51 = New System.Windows.Forms.Label
        Me.Button51 = New System.Windows.Forms.Button
        Me.Label50 = New System.Windows.Forms.Label
        Me.Button50 = New System.Windows.Forms.Button
        Me.Label49 = New System.Windows.Forms.Label
        Me.Button49 = New System.Windows.Forms.Button
        Me.Label41 = New System.Windows.Forms.Label
        Me.Button41 = New System.Windows.Forms.Button
        Me.GroupBox14 = New System.Windows.Forms.GroupBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Button12 = New System.Windows.Forms.Button
        Me.GroupBox15 = New System.Windows.Forms.GroupBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.Button39 = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.GroupBox16 = New System.Windows.Forms.GroupBox
        Me.Label43 = New System.Windows.Forms.Label
        Me.Button43 = New System.Windows.Forms.Button
        Me.Label32 = New System.Windows.Forms.Label
        Me.Button32 = New System.Windows.Forms.Button
        Me.GroupBox17 = New System.Windows.Forms.GroupBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.Button38 = New System.Windows.Forms.Button
        Me.GroupBox18 = New System.Windows.Forms.GroupBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.Button40 = New System.Windows.Forms.Button
        Me.GroupBox19 = New System.Windows.Forms.GroupBox
        Me.Label46 = New System.Windows.Forms.Label
        Me.Button46 = New System.Windows.Forms.Button
        Me.GroupBox20 = New System.Windows.Forms.GroupBox
        Me.Label58 = New System.Windows.Forms.Label
        Me.Button58 = New System.Windows.Forms.Button
        Me.Label62 = New System.Windows.Forms.Label
        Me.Button62 = New System.Windows.Forms.Button
        Me.Label63 = New System.Windows.Forms.Label
        Me.Button63 = New System.Windows.Forms.Button
        Me.GroupBox21 = New System.Windows.Forms.GroupBox
        Me.Label61 = New System.Windows.Forms.Label
        Me.Button61 = New System.Windows.Forms.Button
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FisierToolStripMenuItem, Me.UnelteToolStripMenuItem, Me.AjutorToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(632, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FisierToolStripMenuItem
        '
        Me.FisierToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IesireToolStripMenuItem})
        Me.FisierToolStripMenuItem.Name = "FisierToolStripMenuItem"
        Me.FisierToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.FisierToolStripMenuItem.Text = "&Fisier"
        '
        'IesireToolStripMenuItem
        '
        Me.IesireToolStripMenuItem.Image = CType(resources.GetObject("IesireToolStripMenuItem.Image"), System.Drawing.Image)
        Me.IesireToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.IesireToolStripMenuItem.Name = "IesireToolStripMenuItem"
        Me.IesireToolStripMenuItem.Size = New System.Drawing.Size(112, 22)
        Me.IesireToolStripMenuItem.Text = "I&esire"
        '
        'UnelteToolStripMenuItem
        '
        Me.UnelteToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OptiuniToolStripMenuItem, Me.ToolStripMenuItem2, Me.CalculatorToolStripMenuItem, Me.NotepadToolStripMenuItem})
        Me.UnelteToolStripMenuItem.Name = "UnelteToolStripMenuItem"
        Me.UnelteToolStripMenuItem.Size = New System.Drawing.Size(50, 20)
        Me.UnelteToolStripMenuItem.Text = "&Unelte"
        '
        'OptiuniToolStripMenuItem
        '
        Me.OptiuniToolStripMenuItem.Image = CType(resources.GetObject("OptiuniToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OptiuniToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.OptiuniToolStripMenuItem.Name = "OptiuniToolStripMenuItem"
        Me.OptiuniToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.OptiuniToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.OptiuniToolStripMenuItem.Text = "&Optiuni..."
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(168, 6)
        '
        'CalculatorToolStripMenuItem
        '
        Me.CalculatorToolStripMenuItem.Image = CType(resources.GetObject("CalculatorToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CalculatorToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CalculatorToolStripMenuItem.Name = "CalculatorToolStripMenuItem"
        Me.CalculatorToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.CalculatorToolStripMenuItem.Text = "&Calculator"
        '
        'NotepadToolStripMenuItem
        '
        Me.NotepadToolStripMenuItem.Image = CType(resources.GetObject("NotepadToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NotepadToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.NotepadToolStripMenuItem.Name = "NotepadToolStripMenuItem"
        Me.NotepadToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.NotepadToolStripMenuItem.Text = "&Notepad"
        '
        'AjutorToolStripMenuItem
        '
        Me.AjutorToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AjutorToolStripMenuItem1, Me.ToolStripMenuItem1, Me.DespreIsoAssistToolStripMenuItem})
        Me.AjutorToolStripMenuItem.Name = "AjutorToolStripMenuItem"
        Me.AjutorToolStripMenuItem.Size = New System.Drawing.Size(49, 20)
        Me.AjutorToolStripMenuItem.Text = "&Ajutor"
        '
        'AjutorToolStripMenuItem1
        '
        Me.AjutorToolStripMenuItem1.Image = CType(resources.GetObject("AjutorToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.AjutorToolStripMenuItem1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.AjutorToolStripMenuItem1.Name = "AjutorToolStripMenuItem1"
        Me.AjutorToolStripMenuItem1.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.AjutorToolStripMenuItem1.Size = New System.Drawing.Size(163, 22)
        Me.AjutorToolStripMenuItem1.Text = "&Ajutor"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(160, 6)
        '
        'DespreIsoAssistToolStripMenuItem
        '
        Me.DespreIsoAssistToolStripMenuItem.Name = "DespreIsoAssistToolStripMenuItem"
        Me.DespreIsoAssistToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.DespreIsoAssistToolStripMenuItem.Text = "&Despre isoAssist"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 687)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(632, 22)
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
        '
        'TreeView1
        '
        Me.TreeView1.Location = New System.Drawing.Point(3, 29)
        Me.TreeView1.Name = "TreeView1"
        TreeNode1.Name = "Node1"
        TreeNode1.Text = "1. Domeniu de aplicare"
        TreeNode2.Name = "Node2"
        TreeNode2.Text = "2. Referinte normative"
        TreeNode3.Name = "Node3"
        TreeNode3.Text = "3. Termeni si definitii"
        TreeNode4.Name = "Node423"
        TreeNode4.Text = "4.2.3 Controlul documentelor"
        TreeNode5.Name = "Node424"
        TreeNode5.Text = "4.2.4 Controlul înregistrãrilor"
        TreeNode6.Name = "Node4"
        TreeNode6.Text = "4. Sistem de management al calitãtii"
        TreeNode7.Name = "Node541"
        TreeNode7.Text = "5.4.1 Obiectivele calitãtii"
        TreeNode8.Name = "Node54"
        TreeNode8.Text = "5.4 Planificare"
        TreeNode9.Name = "Node56"
        TreeNode9.Text = "5.6 Analiza efectuatã de management"
        TreeNode10.Name = "Node5"
        TreeNode10.Text = "5. Responsabilitatea managementului"
        TreeNode11.Name = "Node62"
        TreeNode11.Text = "6.2 Resurse umane"
        TreeNode12.Name = "Node63"
        TreeNode12.Text = "6.3 Infrastructurã"
        TreeNode13.Name = "Node6"
        TreeNode13.Text = "6. Managementul resurselor"
        TreeNode14.Name = "Node72"
        TreeNode14.Text = "7.2 Procese referitoare la relatia cu clientul"
        TreeNode15.Name = "Node73"
        TreeNode15.Text = "7.3 Proiectare si dezvoltare"
        TreeNode16.Name = "Node74"
        TreeNode16.Text = "7.4 Aprovizionare"
        TreeNode17.Name = "Node75"
        TreeNode17.Text = "7.5 Productie si furnizare de servicii"
        TreeNode18.Name = "Node76"
        TreeNode18.Text = "7.6 Controlul DMM"
        TreeNode21.Name = "Node7"
        TreeNode21.Text = "7. Realizarea produsului"
        TreeNode39.Name = "Node821"
        TreeNode39.Text = "8.2.1 Satisfactia clientului"
        TreeNode40.Name = "Node822"
        TreeNode40.Text = "8.2.2 Audit intern"
        TreeNode41.Name = "Node823"
        TreeNode41.Text = "8.2.3 Monitorizarea si mãsurarea proceselor"
        TreeNode42.Name = "Node822"
        TreeNode42.Text = "8.2 Monitorizare si mãsurare"
        TreeNode43.Name = "Node83"
        TreeNode43.Text = "8.3 Controlul produsului neconform"
        TreeNode44.Name = "Node852"
        TreeNode44.Text = "8.5.2 Actiune corectivã"
        TreeNode45.Name = "Node853"
        TreeNode45.Text = "8.5.3 Actiune preventivã"
        TreeNode46.Name = "Node85"
        TreeNode46.Text = "8.5 Îmbunãtãtire"
        TreeNode47.Name = "Node8"
        TreeNode47.Text = "8. Mãsurare, analizã si îmbunãtãtire"
        TreeNode48.Name = "Node0"
        TreeNode48.NodeFont = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TreeNode48.Text = "SR EN ISO 9001:2001             "
        Me.TreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode48})
        Me.TreeView1.Size = New System.Drawing.Size(294, 540)
        Me.TreeView1.TabIndex = 5
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label57)
        Me.GroupBox2.Controls.Add(Me.Button57)
        Me.GroupBox2.Controls.Add(Me.Label56)
        Me.GroupBox2.Controls.Add(Me.Button56)
        Me.GroupBox2.Controls.Add(Me.Label55)
        Me.GroupBox2.Controls.Add(Me.Button55)
        Me.GroupBox2.Controls.Add(Me.Label54)
        Me.GroupBox2.Controls.Add(Me.Button54)
        Me.GroupBox2.Controls.Add(Me.Label53)
        Me.GroupBox2.Controls.Add(Me.Button53)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.Button13)
        Me.GroupBox2.Location = New System.Drawing.Point(303, 29)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(329, 509)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "7.4 Aprovizionare"
        Me.GroupBox2.Visible = False
        '
        'Label57
        '
        Me.Label57.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.Location = New System.Drawing.Point(74, 385)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(187, 67)
        Me.Label57.TabIndex = 19
        Me.Label57.Text = "Registru aprovizionare"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button57
        '
        Me.Button57.Image = CType(resources.GetObject("Button57.Image"), System.Drawing.Image)
        Me.Button57.Location = New System.Drawing.Point(6, 385)
        Me.Button57.Name = "Button57"
        Me.Button57.Size = New System.Drawing.Size(62, 67)
        Me.Button57.TabIndex = 5
        Me.Button57.UseVisualStyleBackColor = True
        '
        'Label56
        '
        Me.Label56.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.Location = New System.Drawing.Point(74, 311)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(311, 67)
        Me.Label56.TabIndex = 17
        Me.Label56.Text = "Registru comenzi transmise cãtre furnizori"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button56
        '
        Me.Button56.Image = CType(resources.GetObject("Button56.Image"), System.Drawing.Image)
        Me.Button56.Location = New System.Drawing.Point(6, 311)
        Me.Button56.Name = "Button56"
        Me.Button56.Size = New System.Drawing.Size(62, 67)
        Me.Button56.TabIndex = 4
        Me.Button56.UseVisualStyleBackColor = True
        '
        'Label55
        '
        Me.Label55.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.Location = New System.Drawing.Point(74, 238)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(232, 67)
        Me.Label55.TabIndex = 15
        Me.Label55.Text = "Reevaluarea furnizorilor"
        Me.Label55.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button55
        '
        Me.Button55.Image = CType(resources.GetObject("Button55.Image"), System.Drawing.Image)
        Me.Button55.Location = New System.Drawing.Point(6, 238)
        Me.Button55.Name = "Button55"
        Me.Button55.Size = New System.Drawing.Size(62, 67)
        Me.Button55.TabIndex = 3
        Me.Button55.UseVisualStyleBackColor = True
        '
        'Label54
        '
        Me.Label54.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.Location = New System.Drawing.Point(74, 165)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(232, 67)
        Me.Label54.TabIndex = 13
        Me.Label54.Text = "Evaluarea furnizorilor"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button54
        '
        Me.Button54.Image = CType(resources.GetObject("Button54.Image"), System.Drawing.Image)
        Me.Button54.Location = New System.Drawing.Point(6, 165)
        Me.Button54.Name = "Button54"
        Me.Button54.Size = New System.Drawing.Size(62, 67)
        Me.Button54.TabIndex = 2
        Me.Button54.UseVisualStyleBackColor = True
        '
        'Label53
        '
        Me.Label53.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.Location = New System.Drawing.Point(74, 92)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(422, 67)
        Me.Label53.TabIndex = 11
        Me.Label53.Text = "Chestionare de autoevaluare a furnizorilor"
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button53
        '
        Me.Button53.Image = CType(resources.GetObject("Button53.Image"), System.Drawing.Image)
        Me.Button53.Location = New System.Drawing.Point(6, 92)
        Me.Button53.Name = "Button53"
        Me.Button53.Size = New System.Drawing.Size(62, 67)
        Me.Button53.TabIndex = 1
        Me.Button53.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(74, 19)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(232, 67)
        Me.Label13.TabIndex = 9
        Me.Label13.Text = "Lista furnizorilor acceptati"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button13
        '
        Me.Button13.Image = CType(resources.GetObject("Button13.Image"), System.Drawing.Image)
        Me.Button13.Location = New System.Drawing.Point(6, 19)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(62, 67)
        Me.Button13.TabIndex = 0
        Me.Button13.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Button7)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Button4)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Button5)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Button3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Location = New System.Drawing.Point(303, 29)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(329, 466)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "7.2 Procese referitoare la relatia cu clientul"
        Me.GroupBox1.Visible = False
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(74, 311)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(311, 67)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Fisele de analizã a cerintelor clientilor"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button7
        '
        Me.Button7.Image = CType(resources.GetObject("Button7.Image"), System.Drawing.Image)
        Me.Button7.Location = New System.Drawing.Point(6, 311)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(62, 67)
        Me.Button7.TabIndex = 4
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(74, 238)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(264, 67)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Registru cereri de ofertã primite"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button4
        '
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.Location = New System.Drawing.Point(6, 238)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(62, 67)
        Me.Button4.TabIndex = 3
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(74, 165)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(199, 67)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Registru oferte transmise"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button5
        '
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.Location = New System.Drawing.Point(6, 165)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(62, 67)
        Me.Button5.TabIndex = 2
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(74, 92)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(264, 67)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Registru comenzi de la clienti"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button3
        '
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.Location = New System.Drawing.Point(6, 92)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(62, 67)
        Me.Button3.TabIndex = 1
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(74, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(264, 67)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Registru contracte"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button2
        '
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(6, 19)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(62, 67)
        Me.Button2.TabIndex = 0
        Me.Button2.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label30)
        Me.GroupBox3.Controls.Add(Me.Button30)
        Me.GroupBox3.Location = New System.Drawing.Point(303, 29)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(329, 399)
        Me.GroupBox3.TabIndex = 9
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "7.6 Controlul DMM"
        Me.GroupBox3.Visible = False
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(74, 19)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(422, 67)
        Me.Label30.TabIndex = 7
        Me.Label30.Text = "Evidenta dispozitivelor de mãsurare si monitorizare (DMM)"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button30
        '
        Me.Button30.Image = CType(resources.GetObject("Button30.Image"), System.Drawing.Image)
        Me.Button30.Location = New System.Drawing.Point(6, 19)
        Me.Button30.Name = "Button30"
        Me.Button30.Size = New System.Drawing.Size(62, 67)
        Me.Button30.TabIndex = 6
        Me.Button30.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label52)
        Me.GroupBox4.Controls.Add(Me.Button52)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.Button8)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.Button9)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.Button10)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.Button11)
        Me.GroupBox4.Controls.Add(Me.Label37)
        Me.GroupBox4.Controls.Add(Me.Button37)
        Me.GroupBox4.Controls.Add(Me.Label35)
        Me.GroupBox4.Controls.Add(Me.Button35)
        Me.GroupBox4.Controls.Add(Me.Label14)
        Me.GroupBox4.Controls.Add(Me.Button14)
        Me.GroupBox4.Location = New System.Drawing.Point(303, 29)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(329, 655)
        Me.GroupBox4.TabIndex = 10
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "4.2.3 Controlul documentelor"
        Me.GroupBox4.Visible = False
        '
        'Label52
        '
        Me.Label52.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.Location = New System.Drawing.Point(74, 531)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(96, 67)
        Me.Label52.TabIndex = 31
        Me.Label52.Text = "Note interne"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button52
        '
        Me.Button52.Image = CType(resources.GetObject("Button52.Image"), System.Drawing.Image)
        Me.Button52.Location = New System.Drawing.Point(6, 530)
        Me.Button52.Name = "Button52"
        Me.Button52.Size = New System.Drawing.Size(62, 67)
        Me.Button52.TabIndex = 7
        Me.Button52.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(74, 458)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(246, 67)
        Me.Label8.TabIndex = 29
        Me.Label8.Text = "Lista de difuzare a documentelor"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button8
        '
        Me.Button8.Image = CType(resources.GetObject("Button8.Image"), System.Drawing.Image)
        Me.Button8.Location = New System.Drawing.Point(6, 457)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(62, 67)
        Me.Button8.TabIndex = 6
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(74, 385)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(311, 67)
        Me.Label9.TabIndex = 27
        Me.Label9.Text = "Registru de evidentã a deciziilor interne"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button9
        '
        Me.Button9.Image = CType(resources.GetObject("Button9.Image"), System.Drawing.Image)
        Me.Button9.Location = New System.Drawing.Point(6, 384)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(62, 67)
        Me.Button9.TabIndex = 5
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(74, 312)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(311, 67)
        Me.Label10.TabIndex = 25
        Me.Label10.Text = "Centralizatorul documentelor tehnice"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button10
        '
        Me.Button10.Image = CType(resources.GetObject("Button10.Image"), System.Drawing.Image)
        Me.Button10.Location = New System.Drawing.Point(6, 311)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(62, 67)
        Me.Button10.TabIndex = 4
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(74, 239)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(246, 67)
        Me.Label11.TabIndex = 23
        Me.Label11.Text = "Centralizatorul formularelor SMC"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button11
        '
        Me.Button11.Image = CType(resources.GetObject("Button11.Image"), System.Drawing.Image)
        Me.Button11.Location = New System.Drawing.Point(6, 238)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(62, 67)
        Me.Button11.TabIndex = 3
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Label37
        '
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(74, 166)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(246, 67)
        Me.Label37.TabIndex = 21
        Me.Label37.Text = "Centralizatorul procedurilor SMC"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button37
        '
        Me.Button37.Image = CType(resources.GetObject("Button37.Image"), System.Drawing.Image)
        Me.Button37.Location = New System.Drawing.Point(6, 165)
        Me.Button37.Name = "Button37"
        Me.Button37.Size = New System.Drawing.Size(62, 67)
        Me.Button37.TabIndex = 2
        Me.Button37.UseVisualStyleBackColor = True
        '
        'Label35
        '
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(74, 93)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(137, 67)
        Me.Label35.TabIndex = 19
        Me.Label35.Text = "Registru de iesiri"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button35
        '
        Me.Button35.Image = CType(resources.GetObject("Button35.Image"), System.Drawing.Image)
        Me.Button35.Location = New System.Drawing.Point(6, 92)
        Me.Button35.Name = "Button35"
        Me.Button35.Size = New System.Drawing.Size(62, 67)
        Me.Button35.TabIndex = 1
        Me.Button35.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(74, 20)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(137, 67)
        Me.Label14.TabIndex = 17
        Me.Label14.Text = "Registru de intrãri"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button14
        '
        Me.Button14.Image = CType(resources.GetObject("Button14.Image"), System.Drawing.Image)
        Me.Button14.Location = New System.Drawing.Point(6, 19)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(62, 67)
        Me.Button14.TabIndex = 0
        Me.Button14.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label42)
        Me.GroupBox6.Controls.Add(Me.Button42)
        Me.GroupBox6.Controls.Add(Me.Label16)
        Me.GroupBox6.Controls.Add(Me.Button16)
        Me.GroupBox6.Controls.Add(Me.Label17)
        Me.GroupBox6.Controls.Add(Me.Button17)
        Me.GroupBox6.Controls.Add(Me.Label18)
        Me.GroupBox6.Controls.Add(Me.Button18)
        Me.GroupBox6.Controls.Add(Me.Label19)
        Me.GroupBox6.Controls.Add(Me.Button19)
        Me.GroupBox6.Controls.Add(Me.Label22)
        Me.GroupBox6.Controls.Add(Me.Button22)
        Me.GroupBox6.Controls.Add(Me.Label23)
        Me.GroupBox6.Controls.Add(Me.Button23)
        Me.GroupBox6.Location = New System.Drawing.Point(303, 29)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(329, 534)
        Me.GroupBox6.TabIndex = 12
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "8.2.2 Audit intern"
        Me.GroupBox6.Visible = False
        '
        'Label42
        '
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(74, 458)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(165, 67)
        Me.Label42.TabIndex = 41
        Me.Label42.Text = "Rapoarte de audit"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button42
        '
        Me.Button42.Image = CType(resources.GetObject("Button42.Image"), System.Drawing.Image)
        Me.Button42.Location = New System.Drawing.Point(6, 457)
        Me.Button42.Name = "Button42"
        Me.Button42.Size = New System.Drawing.Size(62, 67)
        Me.Button42.TabIndex = 40
        Me.Button42.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(74, 385)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(187, 67)
        Me.Label16.TabIndex = 39
        Me.Label16.Text = "Rapoarte de observatii"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button16
        '
        Me.Button16.Image = CType(resources.GetObject("Button16.Image"), System.Drawing.Image)
        Me.Button16.Location = New System.Drawing.Point(6, 384)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(62, 67)
        Me.Button16.TabIndex = 38
        Me.Button16.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(74, 312)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(338, 67)
        Me.Label17.TabIndex = 37
        Me.Label17.Text = "Rapoarte de neconformitate pentru procese"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button17
        '
        Me.Button17.Image = CType(resources.GetObject("Button17.Image"), System.Drawing.Image)
        Me.Button17.Location = New System.Drawing.Point(6, 311)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(62, 67)
        Me.Button17.TabIndex = 36
        Me.Button17.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(74, 239)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(187, 67)
        Me.Label18.TabIndex = 35
        Me.Label18.Text = "Chestionar de audit"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button18
        '
        Me.Button18.Image = CType(resources.GetObject("Button18.Image"), System.Drawing.Image)
        Me.Button18.Location = New System.Drawing.Point(6, 238)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(62, 67)
        Me.Button18.TabIndex = 34
        Me.Button18.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(74, 166)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(109, 67)
        Me.Label19.TabIndex = 33
        Me.Label19.Text = "Plan de audit"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button19
        '
        Me.Button19.Image = CType(resources.GetObject("Button19.Image"), System.Drawing.Image)
        Me.Button19.Location = New System.Drawing.Point(6, 165)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(62, 67)
        Me.Button19.TabIndex = 32
        Me.Button19.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(74, 93)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(216, 67)
        Me.Label22.TabIndex = 31
        Me.Label22.Text = "Program de audituri interne"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button22
        '
        Me.Button22.Image = CType(resources.GetObject("Button22.Image"), System.Drawing.Image)
        Me.Button22.Location = New System.Drawing.Point(6, 92)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(62, 67)
        Me.Button22.TabIndex = 30
        Me.Button22.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(74, 20)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(187, 67)
        Me.Label23.TabIndex = 29
        Me.Label23.Text = "Lista de auditori interni"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button23
        '
        Me.Button23.Image = CType(resources.GetObject("Button23.Image"), System.Drawing.Image)
        Me.Button23.Location = New System.Drawing.Point(6, 19)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(62, 67)
        Me.Button23.TabIndex = 28
        Me.Button23.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label25)
        Me.GroupBox7.Controls.Add(Me.Button25)
        Me.GroupBox7.Controls.Add(Me.Label26)
        Me.GroupBox7.Controls.Add(Me.Button26)
        Me.GroupBox7.Controls.Add(Me.Label27)
        Me.GroupBox7.Controls.Add(Me.Button27)
        Me.GroupBox7.Controls.Add(Me.Label28)
        Me.GroupBox7.Controls.Add(Me.Button28)
        Me.GroupBox7.Controls.Add(Me.Label29)
        Me.GroupBox7.Controls.Add(Me.Button29)
        Me.GroupBox7.Controls.Add(Me.Label20)
        Me.GroupBox7.Controls.Add(Me.Button20)
        Me.GroupBox7.Location = New System.Drawing.Point(303, 29)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(329, 466)
        Me.GroupBox7.TabIndex = 13
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "6.2 Resurse umane"
        Me.GroupBox7.Visible = False
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(74, 384)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(264, 67)
        Me.Label25.TabIndex = 25
        Me.Label25.Text = "Tabel centralizator de propuneri"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button25
        '
        Me.Button25.Image = CType(resources.GetObject("Button25.Image"), System.Drawing.Image)
        Me.Button25.Location = New System.Drawing.Point(6, 311)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(62, 67)
        Me.Button25.TabIndex = 4
        Me.Button25.UseVisualStyleBackColor = True
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(74, 311)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(264, 67)
        Me.Label26.TabIndex = 23
        Me.Label26.Text = "Fisele de evaluare a personalului"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button26
        '
        Me.Button26.Image = CType(resources.GetObject("Button26.Image"), System.Drawing.Image)
        Me.Button26.Location = New System.Drawing.Point(6, 165)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(62, 67)
        Me.Button26.TabIndex = 2
        Me.Button26.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(74, 238)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(264, 67)
        Me.Label27.TabIndex = 21
        Me.Label27.Text = "Fisele personale"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button27
        '
        Me.Button27.Image = CType(resources.GetObject("Button27.Image"), System.Drawing.Image)
        Me.Button27.Location = New System.Drawing.Point(6, 238)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(62, 67)
        Me.Button27.TabIndex = 3
        Me.Button27.UseVisualStyleBackColor = True
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(74, 165)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(264, 67)
        Me.Label28.TabIndex = 19
        Me.Label28.Text = "Fisele instruirii"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button28
        '
        Me.Button28.Image = CType(resources.GetObject("Button28.Image"), System.Drawing.Image)
        Me.Button28.Location = New System.Drawing.Point(6, 384)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(62, 67)
        Me.Button28.TabIndex = 5
        Me.Button28.UseVisualStyleBackColor = True
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(74, 92)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(264, 67)
        Me.Label29.TabIndex = 17
        Me.Label29.Text = "Program anual de instruire"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button29
        '
        Me.Button29.Image = CType(resources.GetObject("Button29.Image"), System.Drawing.Image)
        Me.Button29.Location = New System.Drawing.Point(6, 92)
        Me.Button29.Name = "Button29"
        Me.Button29.Size = New System.Drawing.Size(62, 67)
        Me.Button29.TabIndex = 1
        Me.Button29.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(74, 19)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(264, 67)
        Me.Label20.TabIndex = 15
        Me.Label20.Text = "Registru de evidentã a personalului"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button20
        '
        Me.Button20.Image = CType(resources.GetObject("Button20.Image"), System.Drawing.Image)
        Me.Button20.Location = New System.Drawing.Point(6, 19)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(62, 67)
        Me.Button20.TabIndex = 0
        Me.Button20.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label59)
        Me.GroupBox8.Controls.Add(Me.Button59)
        Me.GroupBox8.Controls.Add(Me.Label24)
        Me.GroupBox8.Controls.Add(Me.Button24)
        Me.GroupBox8.Location = New System.Drawing.Point(303, 29)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(329, 399)
        Me.GroupBox8.TabIndex = 14
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "5.6 Analiza efectuatã de management"
        Me.GroupBox8.Visible = False
        '
        'Label59
        '
        Me.Label59.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label59.Location = New System.Drawing.Point(74, 92)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(187, 67)
        Me.Label59.TabIndex = 19
        Me.Label59.Text = "Program de îmbunãtãtire"
        Me.Label59.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button59
        '
        Me.Button59.Image = CType(resources.GetObject("Button59.Image"), System.Drawing.Image)
        Me.Button59.Location = New System.Drawing.Point(6, 92)
        Me.Button59.Name = "Button59"
        Me.Button59.Size = New System.Drawing.Size(62, 67)
        Me.Button59.TabIndex = 1
        Me.Button59.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(74, 19)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(264, 67)
        Me.Label24.TabIndex = 17
        Me.Label24.Text = "Analize efectuate de management"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button24
        '
        Me.Button24.Image = CType(resources.GetObject("Button24.Image"), System.Drawing.Image)
        Me.Button24.Location = New System.Drawing.Point(6, 19)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(62, 67)
        Me.Button24.TabIndex = 0
        Me.Button24.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Label6)
        Me.GroupBox9.Controls.Add(Me.Button6)
        Me.GroupBox9.Location = New System.Drawing.Point(303, 29)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(329, 399)
        Me.GroupBox9.TabIndex = 15
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "1. Domeniu de aplicare"
        Me.GroupBox9.Visible = False
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(74, 19)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(264, 67)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Domeniu de aplicare"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button6
        '
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
        Me.Button6.Location = New System.Drawing.Point(6, 19)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(62, 67)
        Me.Button6.TabIndex = 4
        Me.Button6.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Label31)
        Me.GroupBox10.Controls.Add(Me.Button31)
        Me.GroupBox10.Location = New System.Drawing.Point(303, 29)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(329, 399)
        Me.GroupBox10.TabIndex = 16
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "2. Referinte normative"
        Me.GroupBox10.Visible = False
        '
        'Label31
        '
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(74, 19)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(264, 67)
        Me.Label31.TabIndex = 21
        Me.Label31.Text = "Referinte normative"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button31
        '
        Me.Button31.Image = CType(resources.GetObject("Button31.Image"), System.Drawing.Image)
        Me.Button31.Location = New System.Drawing.Point(6, 19)
        Me.Button31.Name = "Button31"
        Me.Button31.Size = New System.Drawing.Size(62, 67)
        Me.Button31.TabIndex = 20
        Me.Button31.UseVisualStyleBackColor = True
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.Label15)
        Me.GroupBox11.Controls.Add(Me.Button15)
        Me.GroupBox11.Location = New System.Drawing.Point(303, 29)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(329, 399)
        Me.GroupBox11.TabIndex = 17
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "3. Termeni si definitii"
        Me.GroupBox11.Visible = False
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(74, 19)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(264, 67)
        Me.Label15.TabIndex = 19
        Me.Label15.Text = "Termeni si definitii"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button15
        '
        Me.Button15.Image = CType(resources.GetObject("Button15.Image"), System.Drawing.Image)
        Me.Button15.Location = New System.Drawing.Point(6, 19)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(62, 67)
        Me.Button15.TabIndex = 18
        Me.Button15.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(303, 29)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(329, 399)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 18
        Me.PictureBox1.TabStop = False
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.Label48)
        Me.GroupBox12.Controls.Add(Me.Button48)
        Me.GroupBox12.Controls.Add(Me.Label47)
        Me.GroupBox12.Controls.Add(Me.Button47)
        Me.GroupBox12.Controls.Add(Me.Label45)
        Me.GroupBox12.Controls.Add(Me.Button45)
        Me.GroupBox12.Controls.Add(Me.Label44)
        Me.GroupBox12.Controls.Add(Me.Button44)
        Me.GroupBox12.Controls.Add(Me.Label34)
        Me.GroupBox12.Controls.Add(Me.Button34)
        Me.GroupBox12.Controls.Add(Me.Label33)
        Me.GroupBox12.Controls.Add(Me.Button33)
        Me.GroupBox12.Location = New System.Drawing.Point(303, 29)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(329, 509)
        Me.GroupBox12.TabIndex = 19
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "6.3 Infrastructurã"
        Me.GroupBox12.Visible = False
        '
        'Label48
        '
        Me.Label48.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.Location = New System.Drawing.Point(74, 384)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(216, 67)
        Me.Label48.TabIndex = 17
        Me.Label48.Text = "Lista contractelor de service"
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button48
        '
        Me.Button48.Image = CType(resources.GetObject("Button48.Image"), System.Drawing.Image)
        Me.Button48.Location = New System.Drawing.Point(6, 384)
        Me.Button48.Name = "Button48"
        Me.Button48.Size = New System.Drawing.Size(62, 67)
        Me.Button48.TabIndex = 5
        Me.Button48.UseVisualStyleBackColor = True
        '
        'Label47
        '
        Me.Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.Location = New System.Drawing.Point(74, 311)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(465, 67)
        Me.Label47.TabIndex = 15
        Me.Label47.Text = "Planificarea activitãtilor de întretinere, revizii si reparatii"
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button47
        '
        Me.Button47.Image = CType(resources.GetObject("Button47.Image"), System.Drawing.Image)
        Me.Button47.Location = New System.Drawing.Point(6, 311)
        Me.Button47.Name = "Button47"
        Me.Button47.Size = New System.Drawing.Size(62, 67)
        Me.Button47.TabIndex = 4
        Me.Button47.UseVisualStyleBackColor = True
        '
        'Label45
        '
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.Location = New System.Drawing.Point(74, 238)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(465, 67)
        Me.Label45.TabIndex = 13
        Me.Label45.Text = "Programul anual al activitãtilor de mentenantã a echipamentelor"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button45
        '
        Me.Button45.Image = CType(resources.GetObject("Button45.Image"), System.Drawing.Image)
        Me.Button45.Location = New System.Drawing.Point(6, 238)
        Me.Button45.Name = "Button45"
        Me.Button45.Size = New System.Drawing.Size(62, 67)
        Me.Button45.TabIndex = 3
        Me.Button45.UseVisualStyleBackColor = True
        '
        'Label44
        '
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(74, 165)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(509, 67)
        Me.Label44.TabIndex = 11
        Me.Label44.Text = "Fisele de evidentã ale interventiilor efectuate asupra echipamentelor"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button44
        '
        Me.Button44.Image = CType(resources.GetObject("Button44.Image"), System.Drawing.Image)
        Me.Button44.Location = New System.Drawing.Point(6, 165)
        Me.Button44.Name = "Button44"
        Me.Button44.Size = New System.Drawing.Size(62, 67)
        Me.Button44.TabIndex = 2
        Me.Button44.UseVisualStyleBackColor = True
        '
        'Label34
        '
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(74, 92)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(264, 67)
        Me.Label34.TabIndex = 9
        Me.Label34.Text = "Fisele tehnice ale echipamentelor"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button34
        '
        Me.Button34.Image = CType(resources.GetObject("Button34.Image"), System.Drawing.Image)
        Me.Button34.Location = New System.Drawing.Point(6, 92)
        Me.Button34.Name = "Button34"
        Me.Button34.Size = New System.Drawing.Size(62, 67)
        Me.Button34.TabIndex = 1
        Me.Button34.UseVisualStyleBackColor = True
        '
        'Label33
        '
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(74, 19)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(264, 67)
        Me.Label33.TabIndex = 7
        Me.Label33.Text = "Lista echipamentelor"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button33
        '
        Me.Button33.Image = CType(resources.GetObject("Button33.Image"), System.Drawing.Image)
        Me.Button33.Location = New System.Drawing.Point(6, 19)
        Me.Button33.Name = "Button33"
        Me.Button33.Size = New System.Drawing.Size(62, 67)
        Me.Button33.TabIndex = 0
        Me.Button33.UseVisualStyleBackColor = True
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.Label51)
        Me.GroupBox13.Controls.Add(Me.Button51)
        Me.GroupBox13.Controls.Add(Me.Label50)
        Me.GroupBox13.Controls.Add(Me.Button50)
        Me.GroupBox13.Controls.Add(Me.Label49)
        Me.GroupBox13.Controls.Add(Me.Button49)
        Me.GroupBox13.Controls.Add(Me.Label41)
        Me.GroupBox13.Controls.Add(Me.Button41)
        Me.GroupBox13.Location = New System.Drawing.Point(303, 29)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(329, 466)
        Me.GroupBox13.TabIndex = 20
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "7.3 Proiectare si dezvoltare"
        Me.GroupBox13.Visible = False
        '
        'Label51
        '
        Me.Label51.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.Location = New System.Drawing.Point(74, 238)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(151, 67)
        Me.Label51.TabIndex = 21
        Me.Label51.Text = "Avize de modificare"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button51
        '
        Me.Button51.Image = CType(resources.GetObject("Button51.Image"), System.Drawing.Image)
        Me.Button51.Location = New System.Drawing.Point(6, 238)
        Me.Button51.Name = "Button51"
        Me.Button51.Size = New System.Drawing.Size(62, 67)
        Me.Button51.TabIndex = 3
        Me.Button51.UseVisualStyleBackColor = True
        '
        'Label50
        '
        Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.Location = New System.Drawing.Point(74, 165)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(246, 67)
        Me.Label50.TabIndex = 19
        Me.Label50.Text = "Procese verbale de analizã CTA"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button50
        '
        Me.Button50.Image = CType(resources.GetObject("Button50.Image"), System.Drawing.Image)
        Me.Button50.Location = New System.Drawing.Point(6, 165)
        Me.Button50.Name = "Button50"
        Me.Button50.Size = New System.Drawing.Size(62, 67)
        Me.Button50.TabIndex = 2
        Me.Button50.UseVisualStyleBackColor = True
        '
        'Label49
        '
        Me.Label49.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.Location = New System.Drawing.Point(74, 92)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(338, 67)
        Me.Label49.TabIndex = 17
        Me.Label49.Text = "Fisele de lansare si urmãrire proiectare (FLUP)"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button49
        '
        Me.Button49.Image = CType(resources.GetObject("Button49.Image"), System.Drawing.Image)
        Me.Button49.Location = New System.Drawing.Point(6, 92)
        Me.Button49.Name = "Button49"
        Me.Button49.Size = New System.Drawing.Size(62, 67)
        Me.Button49.TabIndex = 1
        Me.Button49.UseVisualStyleBackColor = True
        '
        'Label41
        '
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(74, 19)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(165, 67)
        Me.Label41.TabIndex = 15
        Me.Label41.Text = "Centralizator proiecte"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button41
        '
        Me.Button41.Image = CType(resources.GetObject("Button41.Image"), System.Drawing.Image)
        Me.Button41.Location = New System.Drawing.Point(6, 19)
        Me.Button41.Name = "Button41"
        Me.Button41.Size = New System.Drawing.Size(62, 67)
        Me.Button41.TabIndex = 0
        Me.Button41.UseVisualStyleBackColor = True
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.Label12)
        Me.GroupBox14.Controls.Add(Me.Button12)
        Me.GroupBox14.Location = New System.Drawing.Point(303, 29)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(329, 466)
        Me.GroupBox14.TabIndex = 21
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "8.2.1 Satisfactia clientului"
        Me.GroupBox14.Visible = False
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(74, 19)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(528, 67)
        Me.Label12.TabIndex = 15
        Me.Label12.Text = "Centralizator chestionare de evaluare a gradului de satisfactie a clientului"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button12
        '
        Me.Button12.Image = CType(resources.GetObject("Button12.Image"), System.Drawing.Image)
        Me.Button12.Location = New System.Drawing.Point(6, 19)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(62, 67)
        Me.Button12.TabIndex = 14
        Me.Button12.UseVisualStyleBackColor = True
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.Label39)
        Me.GroupBox15.Controls.Add(Me.Button39)
        Me.GroupBox15.Controls.Add(Me.Label1)
        Me.GroupBox15.Controls.Add(Me.Button1)
        Me.GroupBox15.Location = New System.Drawing.Point(303, 29)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(329, 455)
        Me.GroupBox15.TabIndex = 22
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "8.3 Controlul produsului neconform"
        Me.GroupBox15.Visible = False
        '
        'Label39
        '
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(74, 92)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(372, 67)
        Me.Label39.TabIndex = 23
        Me.Label39.Text = "Registru evidentã rapoarte de neconformitate"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button39
        '
        Me.Button39.Image = CType(resources.GetObject("Button39.Image"), System.Drawing.Image)
        Me.Button39.Location = New System.Drawing.Point(6, 92)
        Me.Button39.Name = "Button39"
        Me.Button39.Size = New System.Drawing.Size(62, 67)
        Me.Button39.TabIndex = 22
        Me.Button39.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(74, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(394, 67)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Rapoarte de neconformitate pentru produse/servicii"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button1
        '
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(6, 19)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(62, 67)
        Me.Button1.TabIndex = 20
        Me.Button1.UseVisualStyleBackColor = True
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.Label43)
        Me.GroupBox16.Controls.Add(Me.Button43)
        Me.GroupBox16.Controls.Add(Me.Label32)
        Me.GroupBox16.Controls.Add(Me.Button32)
        Me.GroupBox16.Location = New System.Drawing.Point(303, 29)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(329, 455)
        Me.GroupBox16.TabIndex = 23
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "8.5.2 Actiune corectivã"
        Me.GroupBox16.Visible = False
        '
        'Label43
        '
        Me.Label43.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(74, 92)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(246, 67)
        Me.Label43.TabIndex = 23
        Me.Label43.Text = "Program de actiuni corective"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button43
        '
        Me.Button43.Image = CType(resources.GetObject("Button43.Image"), System.Drawing.Image)
        Me.Button43.Location = New System.Drawing.Point(6, 92)
        Me.Button43.Name = "Button43"
        Me.Button43.Size = New System.Drawing.Size(62, 67)
        Me.Button43.TabIndex = 22
        Me.Button43.UseVisualStyleBackColor = True
        '
        'Label32
        '
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(74, 19)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(246, 67)
        Me.Label32.TabIndex = 21
        Me.Label32.Text = "Registru evidentã reclamatii"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button32
        '
        Me.Button32.Image = CType(resources.GetObject("Button32.Image"), System.Drawing.Image)
        Me.Button32.Location = New System.Drawing.Point(6, 19)
        Me.Button32.Name = "Button32"
        Me.Button32.Size = New System.Drawing.Size(62, 67)
        Me.Button32.TabIndex = 20
        Me.Button32.UseVisualStyleBackColor = True
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.Label38)
        Me.GroupBox17.Controls.Add(Me.Button38)
        Me.GroupBox17.Location = New System.Drawing.Point(303, 29)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(329, 455)
        Me.GroupBox17.TabIndex = 24
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Text = "8.5.3 Actiune preventivã"
        Me.GroupBox17.Visible = False
        '
        'Label38
        '
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(74, 19)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(246, 67)
        Me.Label38.TabIndex = 21
        Me.Label38.Text = "Program de actiuni preventive"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button38
        '
        Me.Button38.Image = CType(resources.GetObject("Button38.Image"), System.Drawing.Image)
        Me.Button38.Location = New System.Drawing.Point(6, 19)
        Me.Button38.Name = "Button38"
        Me.Button38.Size = New System.Drawing.Size(62, 67)
        Me.Button38.TabIndex = 20
        Me.Button38.UseVisualStyleBackColor = True
        '
        'GroupBox18
        '
        Me.GroupBox18.Controls.Add(Me.Label40)
        Me.GroupBox18.Controls.Add(Me.Button40)
        Me.GroupBox18.Location = New System.Drawing.Point(303, 29)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(329, 399)
        Me.GroupBox18.TabIndex = 25
        Me.GroupBox18.TabStop = False
        Me.GroupBox18.Text = "4.2.4 Controlul înregistrãrilor"
        Me.GroupBox18.Visible = False
        '
        'Label40
        '
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(74, 19)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(363, 67)
        Me.Label40.TabIndex = 7
        Me.Label40.Text = "Lista principalelor înregistări  din organizatie"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button40
        '
        Me.Button40.Image = CType(resources.GetObject("Button40.Image"), System.Drawing.Image)
        Me.Button40.Location = New System.Drawing.Point(6, 19)
        Me.Button40.Name = "Button40"
        Me.Button40.Size = New System.Drawing.Size(62, 67)
        Me.Button40.TabIndex = 6
        Me.Button40.UseVisualStyleBackColor = True
        '
        'GroupBox19
        '
        Me.GroupBox19.Controls.Add(Me.Label46)
        Me.GroupBox19.Controls.Add(Me.Button46)
        Me.GroupBox19.Location = New System.Drawing.Point(303, 29)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(329, 399)
        Me.GroupBox19.TabIndex = 26
        Me.GroupBox19.TabStop = False
        Me.GroupBox19.Text = "5.4.1 Obiectivele calitãtii"
        Me.GroupBox19.Visible = False
        '
        'Label46
        '
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.Location = New System.Drawing.Point(74, 19)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(264, 67)
        Me.Label46.TabIndex = 9
        Me.Label46.Text = "Obiectivele specifice ale calitãtii"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button46
        '
        Me.Button46.Image = CType(resources.GetObject("Button46.Image"), System.Drawing.Image)
        Me.Button46.Location = New System.Drawing.Point(6, 19)
        Me.Button46.Name = "Button46"
        Me.Button46.Size = New System.Drawing.Size(62, 67)
        Me.Button46.TabIndex = 0
        Me.Button46.UseVisualStyleBackColor = True
        '
        'GroupBox20
        '
        Me.GroupBox20.Controls.Add(Me.Label58)
        Me.GroupBox20.Controls.Add(Me.Button58)
        Me.GroupBox20.Controls.Add(Me.Label62)
        Me.GroupBox20.Controls.Add(Me.Button62)
        Me.GroupBox20.Controls.Add(Me.Label63)
        Me.GroupBox20.Controls.Add(Me.Button63)
        Me.GroupBox20.Location = New System.Drawing.Point(303, 29)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(329, 399)
        Me.GroupBox20.TabIndex = 27
        Me.GroupBox20.TabStop = False
        Me.GroupBox20.Text = "7.5 Productie si furnizare de servicii"
        Me.GroupBox20.Visible = False
        '
        'Label58
        '
        Me.Label58.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.Location = New System.Drawing.Point(74, 165)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(187, 67)
        Me.Label58.TabIndex = 13
        Me.Label58.Text = "Fise de urmãrire lucrãri"
        Me.Label58.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button58
        '
        Me.Button58.Image = CType(resources.GetObject("Button58.Image"), System.Drawing.Image)
        Me.Button58.Location = New System.Drawing.Point(6, 165)
        Me.Button58.Name = "Button58"
        Me.Button58.Size = New System.Drawing.Size(62, 67)
        Me.Button58.TabIndex = 2
        Me.Button58.UseVisualStyleBackColor = True
        '
        'Label62
        '
        Me.Label62.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.Location = New System.Drawing.Point(74, 92)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(264, 67)
        Me.Label62.TabIndex = 11
        Me.Label62.Text = "Registru declaratii de conformitate"
        Me.Label62.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button62
        '
        Me.Button62.Image = CType(resources.GetObject("Button62.Image"), System.Drawing.Image)
        Me.Button62.Location = New System.Drawing.Point(6, 92)
        Me.Button62.Name = "Button62"
        Me.Button62.Size = New System.Drawing.Size(62, 67)
        Me.Button62.TabIndex = 1
        Me.Button62.UseVisualStyleBackColor = True
        '
        'Label63
        '
        Me.Label63.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label63.Location = New System.Drawing.Point(74, 19)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(199, 67)
        Me.Label63.TabIndex = 9
        Me.Label63.Text = "Declaratii de conformitate"
        Me.Label63.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button63
        '
        Me.Button63.Image = CType(resources.GetObject("Button63.Image"), System.Drawing.Image)
        Me.Button63.Location = New System.Drawing.Point(6, 19)
        Me.Button63.Name = "Button63"
        Me.Button63.Size = New System.Drawing.Size(62, 67)
        Me.Button63.TabIndex = 0
        Me.Button63.UseVisualStyleBackColor = True
        '
        'GroupBox21
        '
        Me.GroupBox21.Controls.Add(Me.Label61)
        Me.GroupBox21.Controls.Add(Me.Button61)
        Me.GroupBox21.Location = New System.Drawing.Point(303, 29)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Size = New System.Drawing.Size(329, 399)
        Me.GroupBox21.TabIndex = 28
        Me.GroupBox21.TabStop = False
        Me.GroupBox21.Text = "8.2.3 Monitorizarea si mãsurarea proceselor"
        Me.GroupBox21.Visible = False
        '
        'Label61
        '
        Me.Label61.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.Location = New System.Drawing.Point(74, 19)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(281, 67)
        Me.Label61.TabIndex = 9
        Me.Label61.Text = "Matricea de monitorizare a proceselor"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button61
        '
        Me.Button61.Image = CType(resources.GetObject("Button61.Image"), System.Drawing.Image)
        Me.Button61.Location = New System.Drawing.Point(6, 19)
        Me.Button61.Name = "Button61"
        Me.Button61.Size = New System.Drawing.Size(62, 67)
        Me.Button61.TabIndex = 0
        Me.Button61.UseVisualStyleBackColor = True
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "isoAssist.chm"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(632, 709)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox17)
        Me.Controls.Add(Me.GroupBox16)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.GroupBox21)
        Me.Controls.Add(Me.GroupBox20)
        Me.Controls.Add(Me.GroupBox13)
        Me.Controls.Add(Me.GroupBox12)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox15)
        Me.Controls.Add(Me.GroupBox19)
        Me.Controls.Add(Me.GroupBox9)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox18)
        Me.Controls.Add(Me.GroupBox14)
        Me.Controls.Add(Me.GroupBox11)
        Me.Controls.Add(Me.GroupBox10)
        Me.Controls.Add(Me.TreeView1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "isoAssist"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox21.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FisierToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IesireToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UnelteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptiuniToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AjutorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AjutorToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DespreIsoAssistToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Button35 As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Button25 As System.Windows.Forms.Button
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Button26 As System.Windows.Forms.Button
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Button27 As System.Windows.Forms.Button
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Button28 As System.Windows.Forms.Button
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Button29 As System.Windows.Forms.Button
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Button24 As System.Windows.Forms.Button
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Button34 As System.Windows.Forms.Button
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Button33 As System.Windows.Forms.Button
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Button41 As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Button12 As System.Windows.Forms.Button
End Class
