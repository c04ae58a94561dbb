<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.CloudStartMenu2 = New CloudToolkitN6.Windows.Vista.CloudStartMenu()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.AeroGlassButton2 = New Glass.AeroGlassButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.SearchTextBox2 = New GlassUI.GlassTextBox()
        Me.AeroGlassButton1 = New Glass.AeroGlassButton()
        Me.AeroGlassButton3 = New Glass.AeroGlassButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripSplitButton()
        Me.AboutProductToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.CompanyInfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripSplitButton()
        Me.WikitionaryorgToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ThefreedictionarycomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AllwordscomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DictionarycambridgeorgToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DictsinfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EtymonlinecomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpendictionarycomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RealdictionarycomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WwwwordreferencecomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DictionaryreferencecomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MerriamwebstercomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ThesauruscomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSplitButton1 = New System.Windows.Forms.ToolStripSplitButton()
        Me.HttpukencartamsncomencnetfeaturesdictionarydictionaryhomeaspxToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WwwsynonymcomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UrbandictionarycomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSplitButton2 = New System.Windows.Forms.ToolStripSplitButton()
        Me.ProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BartlebycomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LibrivoxorgToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BibliomaniacomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReadprintcomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WwwmanybooksnetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FullbookscomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.OpenWordMachineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectDictionaryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RecommendToFriendToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WordMachineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BelriDorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AquaSkin1 = New SkinSoft.AquaSkin.AquaSkin(Me.components)
        Me.IPBOX = New System.Windows.Forms.TextBox()
        Me.ConfigBox = New System.Windows.Forms.TextBox()
        Me.CloudStartMenu2.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.AquaSkin1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CloudStartMenu2
        '
        Me.CloudStartMenu2.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        Me.CloudStartMenu2.ButtonsStartPosition = CType(30, Short)
        Me.CloudStartMenu2.ControlOpacity = CType(200, Short)
        Me.CloudStartMenu2.Controls.Add(Me.Panel6)
        Me.CloudStartMenu2.Controls.Add(Me.Panel1)
        Me.CloudStartMenu2.Controls.Add(Me.AeroGlassButton1)
        Me.CloudStartMenu2.Controls.Add(Me.AeroGlassButton3)
        Me.CloudStartMenu2.Dock = System.Windows.Forms.DockStyle.Top
        Me.CloudStartMenu2.FillColor1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(164, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.CloudStartMenu2.FillColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(126, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(174, Byte), Integer))
        Me.CloudStartMenu2.FillColor3 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(126, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(174, Byte), Integer))
        Me.CloudStartMenu2.FillColor4 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(174, Byte), Integer))
        Me.CloudStartMenu2.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.CloudStartMenu2.ForeColor = System.Drawing.Color.Transparent
        Me.CloudStartMenu2.HorizontalButtonSpacing = 5
        Me.CloudStartMenu2.LineColor1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        Me.CloudStartMenu2.LineColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.CloudStartMenu2.Location = New System.Drawing.Point(0, 29)
        Me.CloudStartMenu2.Name = "CloudStartMenu2"
        Me.CloudStartMenu2.Orientation = CloudToolkitN6.Windows.Vista.CloudStartMenu.ControlOrientation.Horizontal
        Me.CloudStartMenu2.Size = New System.Drawing.Size(955, 45)
        Me.CloudStartMenu2.TabIndex = 7
        Me.CloudStartMenu2.Tag = "b"
        Me.CloudStartMenu2.TaskbarText = Nothing
        Me.CloudStartMenu2.VerticalButtonSpacing = 3
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.Transparent
        Me.Panel6.Controls.Add(Me.AeroGlassButton2)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel6.Location = New System.Drawing.Point(708, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(247, 45)
        Me.Panel6.TabIndex = 21
        '
        'AeroGlassButton2
        '
        Me.AeroGlassButton2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.AeroGlassButton2.ForeColor = System.Drawing.Color.Black
        Me.AeroGlassButton2.GlowColor = System.Drawing.Color.Transparent
        Me.AeroGlassButton2.Image = CType(resources.GetObject("AeroGlassButton2.Image"), System.Drawing.Image)
        Me.AeroGlassButton2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.AeroGlassButton2.InnerBorderColor = System.Drawing.Color.Transparent
        Me.AeroGlassButton2.Location = New System.Drawing.Point(29, 5)
        Me.AeroGlassButton2.Name = "AeroGlassButton2"
        Me.AeroGlassButton2.OuterBorderColor = System.Drawing.Color.Transparent
        Me.AeroGlassButton2.Size = New System.Drawing.Size(214, 35)
        Me.AeroGlassButton2.TabIndex = 10
        Me.AeroGlassButton2.Tag = "b"
        Me.AeroGlassButton2.Text = "Select Dictionary"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BackgroundImage = CType(resources.GetObject("Panel1.BackgroundImage"), System.Drawing.Image)
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel1.Controls.Add(Me.Panel7)
        Me.Panel1.Controls.Add(Me.SearchTextBox2)
        Me.Panel1.ForeColor = System.Drawing.Color.Black
        Me.Panel1.Location = New System.Drawing.Point(12, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(205, 36)
        Me.Panel1.TabIndex = 13
        Me.Panel1.Tag = "b"
        '
        'Panel7
        '
        Me.Panel7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Panel7.Location = New System.Drawing.Point(176, 1)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(29, 34)
        Me.Panel7.TabIndex = 22
        '
        'SearchTextBox2
        '
        Me.SearchTextBox2.BackColor = System.Drawing.Color.Transparent
        Me.SearchTextBox2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.SearchTextBox2.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SearchTextBox2.ForeColor = System.Drawing.Color.DimGray
        Me.SearchTextBox2.Location = New System.Drawing.Point(13, 6)
        Me.SearchTextBox2.Name = "SearchTextBox2"
        Me.SearchTextBox2.Size = New System.Drawing.Size(156, 22)
        Me.SearchTextBox2.TabIndex = 21
        Me.SearchTextBox2.Tag = "b"
        Me.SearchTextBox2.Text = "Enter Keyword"
        '
        'AeroGlassButton1
        '
        Me.AeroGlassButton1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.AeroGlassButton1.ForeColor = System.Drawing.Color.Black
        Me.AeroGlassButton1.GlowColor = System.Drawing.Color.Transparent
        Me.AeroGlassButton1.Image = CType(resources.GetObject("AeroGlassButton1.Image"), System.Drawing.Image)
        Me.AeroGlassButton1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.AeroGlassButton1.InnerBorderColor = System.Drawing.Color.Transparent
        Me.AeroGlassButton1.Location = New System.Drawing.Point(350, 5)
        Me.AeroGlassButton1.Name = "AeroGlassButton1"
        Me.AeroGlassButton1.OuterBorderColor = System.Drawing.Color.Transparent
        Me.AeroGlassButton1.Size = New System.Drawing.Size(213, 34)
        Me.AeroGlassButton1.TabIndex = 12
        Me.AeroGlassButton1.Tag = "b"
        Me.AeroGlassButton1.Text = "Open in default browser"
        '
        'AeroGlassButton3
        '
        Me.AeroGlassButton3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.AeroGlassButton3.ForeColor = System.Drawing.Color.Black
        Me.AeroGlassButton3.GlowColor = System.Drawing.Color.Transparent
        Me.AeroGlassButton3.Image = CType(resources.GetObject("AeroGlassButton3.Image"), System.Drawing.Image)
        Me.AeroGlassButton3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.AeroGlassButton3.InnerBorderColor = System.Drawing.Color.Transparent
        Me.AeroGlassButton3.Location = New System.Drawing.Point(233, 4)
        Me.AeroGlassButton3.Name = "AeroGlassButton3"
        Me.AeroGlassButton3.OuterBorderColor = System.Drawing.Color.Transparent
        Me.AeroGlassButton3.Size = New System.Drawing.Size(111, 36)
        Me.AeroGlassButton3.TabIndex = 10
        Me.AeroGlassButton3.Tag = "b"
        Me.AeroGlassButton3.Text = "Search"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(852, 539)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(39, 13)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "Label5"
        Me.Label5.Visible = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton4, Me.ToolStripButton8, Me.ToolStripButton3, Me.ToolStripButton1, Me.ToolStripSplitButton1, Me.ToolStripSplitButton2, Me.ToolStripButton5, Me.ToolStripButton2, Me.ToolStripButton6, Me.ToolStripButton7, Me.ToolStripButton9})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip1.Size = New System.Drawing.Size(955, 29)
        Me.ToolStrip1.Stretch = True
        Me.ToolStrip1.TabIndex = 8
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutProductToolStripMenuItem, Me.ToolStripSeparator2, Me.CompanyInfoToolStripMenuItem})
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(56, 26)
        Me.ToolStripButton4.Text = "About"
        '
        'AboutProductToolStripMenuItem
        '
        Me.AboutProductToolStripMenuItem.Name = "AboutProductToolStripMenuItem"
        Me.AboutProductToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.AboutProductToolStripMenuItem.Text = "WordMachine"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(147, 6)
        '
        'CompanyInfoToolStripMenuItem
        '
        Me.CompanyInfoToolStripMenuItem.Name = "CompanyInfoToolStripMenuItem"
        Me.CompanyInfoToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.CompanyInfoToolStripMenuItem.Text = "Company Info"
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton8.Enabled = False
        Me.ToolStripButton8.Image = CType(resources.GetObject("ToolStripButton8.Image"), System.Drawing.Image)
        Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Size = New System.Drawing.Size(49, 26)
        Me.ToolStripButton8.Text = "Update"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(127, 26)
        Me.ToolStripButton3.Text = "Recommend to friend"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WikitionaryorgToolStripMenuItem, Me.ThefreedictionarycomToolStripMenuItem, Me.AllwordscomToolStripMenuItem, Me.DictionarycambridgeorgToolStripMenuItem, Me.DictsinfoToolStripMenuItem, Me.EtymonlinecomToolStripMenuItem, Me.OpendictionarycomToolStripMenuItem, Me.RealdictionarycomToolStripMenuItem, Me.WwwwordreferencecomToolStripMenuItem, Me.DictionaryreferencecomToolStripMenuItem, Me.MerriamwebstercomToolStripMenuItem, Me.ThesauruscomToolStripMenuItem})
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(169, 26)
        Me.ToolStripButton1.Text = "Visit official dictionary page"
        '
        'WikitionaryorgToolStripMenuItem
        '
        Me.WikitionaryorgToolStripMenuItem.Name = "WikitionaryorgToolStripMenuItem"
        Me.WikitionaryorgToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.WikitionaryorgToolStripMenuItem.Text = "Wikitionary.org"
        '
        'ThefreedictionarycomToolStripMenuItem
        '
        Me.ThefreedictionarycomToolStripMenuItem.Name = "ThefreedictionarycomToolStripMenuItem"
        Me.ThefreedictionarycomToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.ThefreedictionarycomToolStripMenuItem.Text = "thefreedictionary.com"
        '
        'AllwordscomToolStripMenuItem
        '
        Me.AllwordscomToolStripMenuItem.Name = "AllwordscomToolStripMenuItem"
        Me.AllwordscomToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.AllwordscomToolStripMenuItem.Text = "allwords.com"
        '
        'DictionarycambridgeorgToolStripMenuItem
        '
        Me.DictionarycambridgeorgToolStripMenuItem.Name = "DictionarycambridgeorgToolStripMenuItem"
        Me.DictionarycambridgeorgToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.DictionarycambridgeorgToolStripMenuItem.Text = "dictionary.cambridge.org"
        '
        'DictsinfoToolStripMenuItem
        '
        Me.DictsinfoToolStripMenuItem.Name = "DictsinfoToolStripMenuItem"
        Me.DictsinfoToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.DictsinfoToolStripMenuItem.Text = "dicts.info"
        '
        'EtymonlinecomToolStripMenuItem
        '
        Me.EtymonlinecomToolStripMenuItem.Name = "EtymonlinecomToolStripMenuItem"
        Me.EtymonlinecomToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.EtymonlinecomToolStripMenuItem.Text = "etymonline.com"
        '
        'OpendictionarycomToolStripMenuItem
        '
        Me.OpendictionarycomToolStripMenuItem.Name = "OpendictionarycomToolStripMenuItem"
        Me.OpendictionarycomToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.OpendictionarycomToolStripMenuItem.Text = "open-dictionary.com"
        '
        'RealdictionarycomToolStripMenuItem
        '
        Me.RealdictionarycomToolStripMenuItem.Name = "RealdictionarycomToolStripMenuItem"
        Me.RealdictionarycomToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.RealdictionarycomToolStripMenuItem.Text = "realdictionary.com"
        '
        'WwwwordreferencecomToolStripMenuItem
        '
        Me.WwwwordreferencecomToolStripMenuItem.Name = "WwwwordreferencecomToolStripMenuItem"
        Me.WwwwordreferencecomToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.WwwwordreferencecomToolStripMenuItem.Text = "www.wordreference.com"
        '
        'DictionaryreferencecomToolStripMenuItem
        '
        Me.DictionaryreferencecomToolStripMenuItem.Name = "DictionaryreferencecomToolStripMenuItem"
        Me.DictionaryreferencecomToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.DictionaryreferencecomToolStripMenuItem.Text = "dictionary.reference.com"
        '
        'MerriamwebstercomToolStripMenuItem
        '
        Me.MerriamwebstercomToolStripMenuItem.Name = "MerriamwebstercomToolStripMenuItem"
        Me.MerriamwebstercomToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.MerriamwebstercomToolStripMenuItem.Text = "merriam-webster.com"
        '
        'ThesauruscomToolStripMenuItem
        '
        Me.ThesauruscomToolStripMenuItem.Name = "ThesauruscomToolStripMenuItem"
        Me.ThesauruscomToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.ThesauruscomToolStripMenuItem.Text = "thesaurus.com"
        '
        'ToolStripSplitButton1
        '
        Me.ToolStripSplitButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripSplitButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HttpukencartamsncomencnetfeaturesdictionarydictionaryhomeaspxToolStripMenuItem, Me.WwwsynonymcomToolStripMenuItem, Me.UrbandictionarycomToolStripMenuItem})
        Me.ToolStripSplitButton1.Image = CType(resources.GetObject("ToolStripSplitButton1.Image"), System.Drawing.Image)
        Me.ToolStripSplitButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSplitButton1.Name = "ToolStripSplitButton1"
        Me.ToolStripSplitButton1.Size = New System.Drawing.Size(80, 26)
        Me.ToolStripSplitButton1.Text = "Other links"
        '
        'HttpukencartamsncomencnetfeaturesdictionarydictionaryhomeaspxToolStripMenuItem
        '
        Me.HttpukencartamsncomencnetfeaturesdictionarydictionaryhomeaspxToolStripMenuItem.Name = "HttpukencartamsncomencnetfeaturesdictionarydictionaryhomeaspxToolStripMenuItem"
        Me.HttpukencartamsncomencnetfeaturesdictionarydictionaryhomeaspxToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.HttpukencartamsncomencnetfeaturesdictionarydictionaryhomeaspxToolStripMenuItem.Text = "MSN encarta"
        '
        'WwwsynonymcomToolStripMenuItem
        '
        Me.WwwsynonymcomToolStripMenuItem.Name = "WwwsynonymcomToolStripMenuItem"
        Me.WwwsynonymcomToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.WwwsynonymcomToolStripMenuItem.Text = "Synonym.com"
        '
        'UrbandictionarycomToolStripMenuItem
        '
        Me.UrbandictionarycomToolStripMenuItem.Name = "UrbandictionarycomToolStripMenuItem"
        Me.UrbandictionarycomToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.UrbandictionarycomToolStripMenuItem.Text = "Urbandictionary.com"
        '
        'ToolStripSplitButton2
        '
        Me.ToolStripSplitButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripSplitButton2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProjectToolStripMenuItem, Me.BartlebycomToolStripMenuItem, Me.LibrivoxorgToolStripMenuItem, Me.BibliomaniacomToolStripMenuItem, Me.ReadprintcomToolStripMenuItem, Me.WwwmanybooksnetToolStripMenuItem, Me.FullbookscomToolStripMenuItem})
        Me.ToolStripSplitButton2.Image = CType(resources.GetObject("ToolStripSplitButton2.Image"), System.Drawing.Image)
        Me.ToolStripSplitButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSplitButton2.Name = "ToolStripSplitButton2"
        Me.ToolStripSplitButton2.Size = New System.Drawing.Size(73, 26)
        Me.ToolStripSplitButton2.Text = "Literature"
        '
        'ProjectToolStripMenuItem
        '
        Me.ProjectToolStripMenuItem.Name = "ProjectToolStripMenuItem"
        Me.ProjectToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.ProjectToolStripMenuItem.Text = "gutenberg.org"
        '
        'BartlebycomToolStripMenuItem
        '
        Me.BartlebycomToolStripMenuItem.Name = "BartlebycomToolStripMenuItem"
        Me.BartlebycomToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.BartlebycomToolStripMenuItem.Text = "bartleby.com"
        '
        'LibrivoxorgToolStripMenuItem
        '
        Me.LibrivoxorgToolStripMenuItem.Name = "LibrivoxorgToolStripMenuItem"
        Me.LibrivoxorgToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.LibrivoxorgToolStripMenuItem.Text = "librivox.org"
        '
        'BibliomaniacomToolStripMenuItem
        '
        Me.BibliomaniacomToolStripMenuItem.Name = "BibliomaniacomToolStripMenuItem"
        Me.BibliomaniacomToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.BibliomaniacomToolStripMenuItem.Text = "bibliomania.com"
        '
        'ReadprintcomToolStripMenuItem
        '
        Me.ReadprintcomToolStripMenuItem.Name = "ReadprintcomToolStripMenuItem"
        Me.ReadprintcomToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.ReadprintcomToolStripMenuItem.Text = "readprint.com"
        '
        'WwwmanybooksnetToolStripMenuItem
        '
        Me.WwwmanybooksnetToolStripMenuItem.Name = "WwwmanybooksnetToolStripMenuItem"
        Me.WwwmanybooksnetToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.WwwmanybooksnetToolStripMenuItem.Text = "manybooks.net"
        '
        'FullbookscomToolStripMenuItem
        '
        Me.FullbookscomToolStripMenuItem.Name = "FullbookscomToolStripMenuItem"
        Me.FullbookscomToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.FullbookscomToolStripMenuItem.Text = "fullbooks.com"
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton5.Image = CType(resources.GetObject("ToolStripButton5.Image"), System.Drawing.Image)
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(31, 26)
        Me.ToolStripButton5.Text = "Buy"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(64, 26)
        Me.ToolStripButton2.Text = "Fullscreen"
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton6.Image = CType(resources.GetObject("ToolStripButton6.Image"), System.Drawing.Image)
        Me.ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New System.Drawing.Size(95, 26)
        Me.ToolStripButton6.Text = "Leave fullscreen"
        Me.ToolStripButton6.Visible = False
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton7.Image = CType(resources.GetObject("ToolStripButton7.Image"), System.Drawing.Image)
        Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(112, 26)
        Me.ToolStripButton7.Text = "Run in background"
        '
        'ToolStripButton9
        '
        Me.ToolStripButton9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton9.Image = CType(resources.GetObject("ToolStripButton9.Image"), System.Drawing.Image)
        Me.ToolStripButton9.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton9.Name = "ToolStripButton9"
        Me.ToolStripButton9.Size = New System.Drawing.Size(90, 26)
        Me.ToolStripButton9.Text = "View messages"
        '
        'Timer1
        '
        Me.Timer1.Interval = 20
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.SystemColors.Control
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 598)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(955, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 12
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.White
        Me.Panel5.Controls.Add(Me.Label4)
        Me.Panel5.Controls.Add(Me.PictureBox4)
        Me.Panel5.Location = New System.Drawing.Point(313, 221)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(329, 111)
        Me.Panel5.TabIndex = 19
        Me.Panel5.Visible = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Gray
        Me.Label4.Location = New System.Drawing.Point(100, 35)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(226, 66)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Error 09x07c3 : Internet connection not available"
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.White
        Me.PictureBox4.BackgroundImage = CType(resources.GetObject("PictureBox4.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox4.Location = New System.Drawing.Point(3, 9)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(91, 92)
        Me.PictureBox4.TabIndex = 10
        Me.PictureBox4.TabStop = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.PictureBox2)
        Me.Panel3.Controls.Add(Me.LinkLabel1)
        Me.Panel3.Location = New System.Drawing.Point(325, 221)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(304, 111)
        Me.Panel3.TabIndex = 17
        Me.Panel3.Visible = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Gray
        Me.Label2.Location = New System.Drawing.Point(110, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(182, 42)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Error 0xc004 : Select Dictionary"
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.White
        Me.PictureBox2.BackgroundImage = CType(resources.GetObject("PictureBox2.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox2.Location = New System.Drawing.Point(3, 11)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(91, 92)
        Me.PictureBox2.TabIndex = 10
        Me.PictureBox2.TabStop = False
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.Location = New System.Drawing.Point(111, 73)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(181, 16)
        Me.LinkLabel1.TabIndex = 12
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Click here to select dictionary"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.White
        Me.Panel4.Controls.Add(Me.LinkLabel2)
        Me.Panel4.Controls.Add(Me.Label3)
        Me.Panel4.Controls.Add(Me.PictureBox3)
        Me.Panel4.Location = New System.Drawing.Point(319, 221)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(317, 111)
        Me.Panel4.TabIndex = 18
        Me.Panel4.Visible = False
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel2.Location = New System.Drawing.Point(111, 73)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(168, 16)
        Me.LinkLabel2.TabIndex = 12
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "Click here to enter keyword"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Gray
        Me.Label3.Location = New System.Drawing.Point(110, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(182, 42)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Error 0xv073 : Search field empty"
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.White
        Me.PictureBox3.BackgroundImage = CType(resources.GetObject("PictureBox3.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox3.Location = New System.Drawing.Point(3, 11)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(91, 92)
        Me.PictureBox3.TabIndex = 10
        Me.PictureBox3.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Location = New System.Drawing.Point(397, 223)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(109, 106)
        Me.Panel2.TabIndex = 16
        Me.Panel2.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(3, 4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(105, 100)
        Me.PictureBox1.TabIndex = 10
        Me.PictureBox1.TabStop = False
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser1.Location = New System.Drawing.Point(0, 74)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(955, 524)
        Me.WebBrowser1.TabIndex = 21
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.NotifyIcon1.BalloonTipText = "WordMachine is running in background"
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "WordMachine"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenWordMachineToolStripMenuItem, Me.SelectDictionaryToolStripMenuItem, Me.RecommendToFriendToolStripMenuItem, Me.ToolStripSeparator1, Me.AboutToolStripMenuItem, Me.ToolStripSeparator3, Me.ExitToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(191, 126)
        '
        'OpenWordMachineToolStripMenuItem
        '
        Me.OpenWordMachineToolStripMenuItem.Name = "OpenWordMachineToolStripMenuItem"
        Me.OpenWordMachineToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.OpenWordMachineToolStripMenuItem.Text = "Open WordMachine"
        '
        'SelectDictionaryToolStripMenuItem
        '
        Me.SelectDictionaryToolStripMenuItem.Name = "SelectDictionaryToolStripMenuItem"
        Me.SelectDictionaryToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.SelectDictionaryToolStripMenuItem.Text = "Select Dictionary"
        '
        'RecommendToFriendToolStripMenuItem
        '
        Me.RecommendToFriendToolStripMenuItem.Name = "RecommendToFriendToolStripMenuItem"
        Me.RecommendToFriendToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.RecommendToFriendToolStripMenuItem.Text = "Recommend to friend"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(187, 6)
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WordMachineToolStripMenuItem, Me.BelriDorToolStripMenuItem})
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'WordMachineToolStripMenuItem
        '
        Me.WordMachineToolStripMenuItem.Name = "WordMachineToolStripMenuItem"
        Me.WordMachineToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.WordMachineToolStripMenuItem.Text = "WordMachine"
        '
        'BelriDorToolStripMenuItem
        '
        Me.BelriDorToolStripMenuItem.Name = "BelriDorToolStripMenuItem"
        Me.BelriDorToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.BelriDorToolStripMenuItem.Text = "Northwind Studio"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(187, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'AquaSkin1
        '
        Me.AquaSkin1.AquaStyle = SkinSoft.AquaSkin.AquaStyle.Dark
        Me.AquaSkin1.ExcludeTag = "b"
        Me.AquaSkin1.License = CType(resources.GetObject("AquaSkin1.License"), SkinSoft.AquaSkin.Licensing.AquaSkinLicense)
        Me.AquaSkin1.TargetControls = SkinSoft.AquaSkin.TargetControls.All
        '
        'IPBOX
        '
        Me.IPBOX.Location = New System.Drawing.Point(733, 532)
        Me.IPBOX.Name = "IPBOX"
        Me.IPBOX.Size = New System.Drawing.Size(100, 20)
        Me.IPBOX.TabIndex = 22
        Me.IPBOX.Visible = False
        Me.IPBOX.WordWrap = False
        '
        'ConfigBox
        '
        Me.ConfigBox.Location = New System.Drawing.Point(597, 532)
        Me.ConfigBox.Multiline = True
        Me.ConfigBox.Name = "ConfigBox"
        Me.ConfigBox.Size = New System.Drawing.Size(100, 20)
        Me.ConfigBox.TabIndex = 23
        Me.ConfigBox.Visible = False
        Me.ConfigBox.WordWrap = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(955, 620)
        Me.Controls.Add(Me.ConfigBox)
        Me.Controls.Add(Me.IPBOX)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Controls.Add(Me.CloudStartMenu2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.Opacity = 0
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "WordMachine"
        Me.CloudStartMenu2.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.AquaSkin1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CloudStartMenu2 As CloudToolkitN6.Windows.Vista.CloudStartMenu
    Friend WithEvents AeroGlassButton3 As Glass.AeroGlassButton
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents AboutProductToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CompanyInfoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SearchTextBox2 As GlassUI.GlassTextBox
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents AeroGlassButton2 As Glass.AeroGlassButton
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents WikitionaryorgToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ThefreedictionarycomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AllwordscomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DictionarycambridgeorgToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DictsinfoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EtymonlinecomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpendictionarycomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RealdictionarycomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WwwwordreferencecomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DictionaryreferencecomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MerriamwebstercomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ThesauruscomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSplitButton1 As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents HttpukencartamsncomencnetfeaturesdictionarydictionaryhomeaspxToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WwwsynonymcomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UrbandictionarycomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSplitButton2 As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ProjectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BartlebycomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LibrivoxorgToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BibliomaniacomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReadprintcomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WwwmanybooksnetToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FullbookscomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents ToolStripButton7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents OpenWordMachineToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectDictionaryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecommendToFriendToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WordMachineToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BelriDorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents AeroGlassButton1 As Glass.AeroGlassButton
    Friend WithEvents AquaSkin1 As SkinSoft.AquaSkin.AquaSkin
    Friend WithEvents ToolStripButton8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents IPBOX As System.Windows.Forms.TextBox
    Friend WithEvents ConfigBox As System.Windows.Forms.TextBox
    Friend WithEvents ToolStripButton9 As System.Windows.Forms.ToolStripButton

End Class
