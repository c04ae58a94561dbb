<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectDictionaryForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelectDictionaryForm))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.CloudRadioButton1 = New CloudToolkitN6.CloudRadioButton()
        Me.CloudRadioButton2 = New CloudToolkitN6.CloudRadioButton()
        Me.CloudRadioButton3 = New CloudToolkitN6.CloudRadioButton()
        Me.CloudRadioButton4 = New CloudToolkitN6.CloudRadioButton()
        Me.CloudRadioButton5 = New CloudToolkitN6.CloudRadioButton()
        Me.CloudRadioButton6 = New CloudToolkitN6.CloudRadioButton()
        Me.CloudRadioButton7 = New CloudToolkitN6.CloudRadioButton()
        Me.CloudRadioButton8 = New CloudToolkitN6.CloudRadioButton()
        Me.CloudRadioButton9 = New CloudToolkitN6.CloudRadioButton()
        Me.CloudRadioButton11 = New CloudToolkitN6.CloudRadioButton()
        Me.CloudRadioButton12 = New CloudToolkitN6.CloudRadioButton()
        Me.CloudRadioButton13 = New CloudToolkitN6.CloudRadioButton()
        Me.CloudRadioButton14 = New CloudToolkitN6.CloudRadioButton()
        Me.CloudButton1 = New CloudToolkitN6.CloudButton()
        Me.CloudButton2 = New CloudToolkitN6.CloudButton()
        Me.CloudStartMenu2 = New CloudToolkitN6.Windows.Vista.CloudStartMenu()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CloudStartMenu2.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(12, 6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(56, 55)
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Tag = "b"
        '
        'CloudRadioButton1
        '
        Me.CloudRadioButton1.AutoSize = True
        Me.CloudRadioButton1.BackColor = System.Drawing.Color.Transparent
        Me.CloudRadioButton1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CloudRadioButton1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(79, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.CloudRadioButton1.Location = New System.Drawing.Point(25, 83)
        Me.CloudRadioButton1.Name = "CloudRadioButton1"
        Me.CloudRadioButton1.Size = New System.Drawing.Size(105, 19)
        Me.CloudRadioButton1.TabIndex = 1
        Me.CloudRadioButton1.TabStop = True
        Me.CloudRadioButton1.Tag = ""
        Me.CloudRadioButton1.Text = "Wikitionary.org"
        Me.CloudRadioButton1.UseVisualStyleBackColor = False
        '
        'CloudRadioButton2
        '
        Me.CloudRadioButton2.AutoSize = True
        Me.CloudRadioButton2.BackColor = System.Drawing.Color.Transparent
        Me.CloudRadioButton2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.CloudRadioButton2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(79, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.CloudRadioButton2.Location = New System.Drawing.Point(260, 83)
        Me.CloudRadioButton2.Name = "CloudRadioButton2"
        Me.CloudRadioButton2.Size = New System.Drawing.Size(100, 19)
        Me.CloudRadioButton2.TabIndex = 2
        Me.CloudRadioButton2.TabStop = True
        Me.CloudRadioButton2.Tag = ""
        Me.CloudRadioButton2.Text = "Wikipedia.org"
        Me.CloudRadioButton2.UseVisualStyleBackColor = False
        '
        'CloudRadioButton3
        '
        Me.CloudRadioButton3.AutoSize = True
        Me.CloudRadioButton3.BackColor = System.Drawing.Color.Transparent
        Me.CloudRadioButton3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.CloudRadioButton3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(79, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.CloudRadioButton3.Location = New System.Drawing.Point(24, 117)
        Me.CloudRadioButton3.Name = "CloudRadioButton3"
        Me.CloudRadioButton3.Size = New System.Drawing.Size(142, 19)
        Me.CloudRadioButton3.TabIndex = 3
        Me.CloudRadioButton3.TabStop = True
        Me.CloudRadioButton3.Tag = ""
        Me.CloudRadioButton3.Text = "thefreedictionary.com"
        Me.CloudRadioButton3.UseVisualStyleBackColor = False
        '
        'CloudRadioButton4
        '
        Me.CloudRadioButton4.AutoSize = True
        Me.CloudRadioButton4.BackColor = System.Drawing.Color.Transparent
        Me.CloudRadioButton4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.CloudRadioButton4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(79, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.CloudRadioButton4.Location = New System.Drawing.Point(260, 117)
        Me.CloudRadioButton4.Name = "CloudRadioButton4"
        Me.CloudRadioButton4.Size = New System.Drawing.Size(98, 19)
        Me.CloudRadioButton4.TabIndex = 4
        Me.CloudRadioButton4.TabStop = True
        Me.CloudRadioButton4.Tag = ""
        Me.CloudRadioButton4.Text = "allwords.com"
        Me.CloudRadioButton4.UseVisualStyleBackColor = False
        '
        'CloudRadioButton5
        '
        Me.CloudRadioButton5.AutoSize = True
        Me.CloudRadioButton5.BackColor = System.Drawing.Color.Transparent
        Me.CloudRadioButton5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.CloudRadioButton5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(79, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.CloudRadioButton5.Location = New System.Drawing.Point(25, 152)
        Me.CloudRadioButton5.Name = "CloudRadioButton5"
        Me.CloudRadioButton5.Size = New System.Drawing.Size(160, 19)
        Me.CloudRadioButton5.TabIndex = 5
        Me.CloudRadioButton5.TabStop = True
        Me.CloudRadioButton5.Tag = ""
        Me.CloudRadioButton5.Text = "dictionary.cambridge.org"
        Me.CloudRadioButton5.UseVisualStyleBackColor = False
        '
        'CloudRadioButton6
        '
        Me.CloudRadioButton6.AutoSize = True
        Me.CloudRadioButton6.BackColor = System.Drawing.Color.Transparent
        Me.CloudRadioButton6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.CloudRadioButton6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(79, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.CloudRadioButton6.Location = New System.Drawing.Point(260, 152)
        Me.CloudRadioButton6.Name = "CloudRadioButton6"
        Me.CloudRadioButton6.Size = New System.Drawing.Size(73, 19)
        Me.CloudRadioButton6.TabIndex = 6
        Me.CloudRadioButton6.TabStop = True
        Me.CloudRadioButton6.Tag = ""
        Me.CloudRadioButton6.Text = "dicts.info"
        Me.CloudRadioButton6.UseVisualStyleBackColor = False
        '
        'CloudRadioButton7
        '
        Me.CloudRadioButton7.AutoSize = True
        Me.CloudRadioButton7.BackColor = System.Drawing.Color.Transparent
        Me.CloudRadioButton7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.CloudRadioButton7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(79, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.CloudRadioButton7.Location = New System.Drawing.Point(25, 191)
        Me.CloudRadioButton7.Name = "CloudRadioButton7"
        Me.CloudRadioButton7.Size = New System.Drawing.Size(112, 19)
        Me.CloudRadioButton7.TabIndex = 7
        Me.CloudRadioButton7.TabStop = True
        Me.CloudRadioButton7.Tag = ""
        Me.CloudRadioButton7.Text = "etymonline.com"
        Me.CloudRadioButton7.UseVisualStyleBackColor = False
        '
        'CloudRadioButton8
        '
        Me.CloudRadioButton8.AutoSize = True
        Me.CloudRadioButton8.BackColor = System.Drawing.Color.Transparent
        Me.CloudRadioButton8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.CloudRadioButton8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(79, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.CloudRadioButton8.Location = New System.Drawing.Point(260, 191)
        Me.CloudRadioButton8.Name = "CloudRadioButton8"
        Me.CloudRadioButton8.Size = New System.Drawing.Size(136, 19)
        Me.CloudRadioButton8.TabIndex = 8
        Me.CloudRadioButton8.TabStop = True
        Me.CloudRadioButton8.Tag = ""
        Me.CloudRadioButton8.Text = "open-dictionary.com"
        Me.CloudRadioButton8.UseVisualStyleBackColor = False
        '
        'CloudRadioButton9
        '
        Me.CloudRadioButton9.AutoSize = True
        Me.CloudRadioButton9.BackColor = System.Drawing.Color.Transparent
        Me.CloudRadioButton9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.CloudRadioButton9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(79, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.CloudRadioButton9.Location = New System.Drawing.Point(25, 229)
        Me.CloudRadioButton9.Name = "CloudRadioButton9"
        Me.CloudRadioButton9.Size = New System.Drawing.Size(125, 19)
        Me.CloudRadioButton9.TabIndex = 9
        Me.CloudRadioButton9.TabStop = True
        Me.CloudRadioButton9.Tag = ""
        Me.CloudRadioButton9.Text = "realdictionary.com"
        Me.CloudRadioButton9.UseVisualStyleBackColor = False
        '
        'CloudRadioButton11
        '
        Me.CloudRadioButton11.AutoSize = True
        Me.CloudRadioButton11.BackColor = System.Drawing.Color.Transparent
        Me.CloudRadioButton11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.CloudRadioButton11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(79, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.CloudRadioButton11.Location = New System.Drawing.Point(260, 229)
        Me.CloudRadioButton11.Name = "CloudRadioButton11"
        Me.CloudRadioButton11.Size = New System.Drawing.Size(161, 19)
        Me.CloudRadioButton11.TabIndex = 11
        Me.CloudRadioButton11.TabStop = True
        Me.CloudRadioButton11.Tag = ""
        Me.CloudRadioButton11.Text = "www.wordreference.com"
        Me.CloudRadioButton11.UseVisualStyleBackColor = False
        '
        'CloudRadioButton12
        '
        Me.CloudRadioButton12.AutoSize = True
        Me.CloudRadioButton12.BackColor = System.Drawing.Color.Transparent
        Me.CloudRadioButton12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.CloudRadioButton12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(79, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.CloudRadioButton12.Location = New System.Drawing.Point(25, 266)
        Me.CloudRadioButton12.Name = "CloudRadioButton12"
        Me.CloudRadioButton12.Size = New System.Drawing.Size(159, 19)
        Me.CloudRadioButton12.TabIndex = 12
        Me.CloudRadioButton12.TabStop = True
        Me.CloudRadioButton12.Tag = ""
        Me.CloudRadioButton12.Text = "dictionary.reference.com"
        Me.CloudRadioButton12.UseVisualStyleBackColor = False
        '
        'CloudRadioButton13
        '
        Me.CloudRadioButton13.AutoSize = True
        Me.CloudRadioButton13.BackColor = System.Drawing.Color.Transparent
        Me.CloudRadioButton13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.CloudRadioButton13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(79, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.CloudRadioButton13.Location = New System.Drawing.Point(260, 266)
        Me.CloudRadioButton13.Name = "CloudRadioButton13"
        Me.CloudRadioButton13.Size = New System.Drawing.Size(146, 19)
        Me.CloudRadioButton13.TabIndex = 13
        Me.CloudRadioButton13.TabStop = True
        Me.CloudRadioButton13.Tag = ""
        Me.CloudRadioButton13.Text = "merriam-webster.com"
        Me.CloudRadioButton13.UseVisualStyleBackColor = False
        '
        'CloudRadioButton14
        '
        Me.CloudRadioButton14.AutoSize = True
        Me.CloudRadioButton14.BackColor = System.Drawing.Color.Transparent
        Me.CloudRadioButton14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.CloudRadioButton14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(79, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.CloudRadioButton14.Location = New System.Drawing.Point(25, 305)
        Me.CloudRadioButton14.Name = "CloudRadioButton14"
        Me.CloudRadioButton14.Size = New System.Drawing.Size(106, 19)
        Me.CloudRadioButton14.TabIndex = 2
        Me.CloudRadioButton14.TabStop = True
        Me.CloudRadioButton14.Tag = ""
        Me.CloudRadioButton14.Text = "thesaurus.com"
        Me.CloudRadioButton14.UseVisualStyleBackColor = False
        '
        'CloudButton1
        '
        Me.CloudButton1.BackColor = System.Drawing.Color.Transparent
        Me.CloudButton1.ButtonText = "Next"
        Me.CloudButton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CloudButton1.DisabledColors = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(212, Byte), Integer), CType(CType(212, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(236, Byte), Integer))}
        Me.CloudButton1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(69, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(152, Byte), Integer))
        Me.CloudButton1.Icon = Nothing
        Me.CloudButton1.IconAlign = CloudToolkitN6.CloudButton.IconBitmapAlign.LeftOfText
        Me.CloudButton1.IconSpacingX = 5
        Me.CloudButton1.IconSpacingY = 5
        Me.CloudButton1.IconTransparency = 0.0!
        Me.CloudButton1.Location = New System.Drawing.Point(301, 364)
        Me.CloudButton1.MouseDown_Colors = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(193, Byte), Integer), CType(CType(135, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(171, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(167, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(205, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(112, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(49, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(132, Byte), Integer))}
        Me.CloudButton1.MouseOn_Colors = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(113, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(129, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(182, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(217, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(133, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(151, Byte), Integer))}
        Me.CloudButton1.Name = "CloudButton1"
        Me.CloudButton1.Normal_Colors = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(161, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(207, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(202, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(212, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(221, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(253, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(249, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(244, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(253, Byte), Integer))}
        Me.CloudButton1.Size = New System.Drawing.Size(118, 27)
        Me.CloudButton1.TabIndex = 14
        Me.CloudButton1.Tag = "b"
        Me.CloudButton1.TextImageRelation = CType(1, CloudToolkitN6.CloudButton.ButtonTextImageRelation)
        Me.CloudButton1.TextSpacingX = 5
        Me.CloudButton1.TextSpacingY = 5
        '
        'CloudButton2
        '
        Me.CloudButton2.BackColor = System.Drawing.Color.Transparent
        Me.CloudButton2.ButtonText = "View license agreement"
        Me.CloudButton2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CloudButton2.DisabledColors = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(212, Byte), Integer), CType(CType(212, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(236, Byte), Integer))}
        Me.CloudButton2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(69, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(152, Byte), Integer))
        Me.CloudButton2.Icon = Nothing
        Me.CloudButton2.IconAlign = CloudToolkitN6.CloudButton.IconBitmapAlign.LeftOfText
        Me.CloudButton2.IconSpacingX = 5
        Me.CloudButton2.IconSpacingY = 5
        Me.CloudButton2.IconTransparency = 0.0!
        Me.CloudButton2.Location = New System.Drawing.Point(126, 364)
        Me.CloudButton2.MouseDown_Colors = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(193, Byte), Integer), CType(CType(135, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(171, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(167, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(205, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(112, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(49, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(132, Byte), Integer))}
        Me.CloudButton2.MouseOn_Colors = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(113, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(129, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(182, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(217, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(133, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(151, Byte), Integer))}
        Me.CloudButton2.Name = "CloudButton2"
        Me.CloudButton2.Normal_Colors = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(161, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(207, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(202, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(212, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(221, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(253, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(249, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(244, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(253, Byte), Integer))}
        Me.CloudButton2.Size = New System.Drawing.Size(169, 27)
        Me.CloudButton2.TabIndex = 15
        Me.CloudButton2.Tag = "b"
        Me.CloudButton2.TextImageRelation = CType(1, CloudToolkitN6.CloudButton.ButtonTextImageRelation)
        Me.CloudButton2.TextSpacingX = 5
        Me.CloudButton2.TextSpacingY = 5
        '
        'CloudStartMenu2
        '
        Me.CloudStartMenu2.BackColor = System.Drawing.Color.CornflowerBlue
        Me.CloudStartMenu2.ButtonsStartPosition = 30
        Me.CloudStartMenu2.ControlOpacity = 200
        Me.CloudStartMenu2.Controls.Add(Me.Label1)
        Me.CloudStartMenu2.Controls.Add(Me.PictureBox1)
        Me.CloudStartMenu2.Dock = System.Windows.Forms.DockStyle.Top
        Me.CloudStartMenu2.FillColor1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.CloudStartMenu2.FillColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(72, Byte), Integer))
        Me.CloudStartMenu2.FillColor3 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(27, Byte), Integer), CType(CType(29, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.CloudStartMenu2.FillColor4 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(19, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(21, Byte), Integer))
        Me.CloudStartMenu2.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.CloudStartMenu2.ForeColor = System.Drawing.Color.Transparent
        Me.CloudStartMenu2.HorizontalButtonSpacing = 5
        Me.CloudStartMenu2.LineColor1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        Me.CloudStartMenu2.LineColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.CloudStartMenu2.Location = New System.Drawing.Point(0, 0)
        Me.CloudStartMenu2.Name = "CloudStartMenu2"
        Me.CloudStartMenu2.Orientation = CloudToolkitN6.Windows.Vista.CloudStartMenu.ControlOrientation.Horizontal
        Me.CloudStartMenu2.Size = New System.Drawing.Size(437, 65)
        Me.CloudStartMenu2.TabIndex = 16
        Me.CloudStartMenu2.Tag = "b"
        Me.CloudStartMenu2.TaskbarText = Nothing
        Me.CloudStartMenu2.VerticalButtonSpacing = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(74, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(192, 27)
        Me.Label1.TabIndex = 1
        Me.Label1.Tag = "b"
        Me.Label1.Text = "Select Dictionary"
        '
        'SelectDictionaryForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(437, 403)
        Me.Controls.Add(Me.CloudStartMenu2)
        Me.Controls.Add(Me.CloudButton2)
        Me.Controls.Add(Me.CloudButton1)
        Me.Controls.Add(Me.CloudRadioButton14)
        Me.Controls.Add(Me.CloudRadioButton13)
        Me.Controls.Add(Me.CloudRadioButton12)
        Me.Controls.Add(Me.CloudRadioButton11)
        Me.Controls.Add(Me.CloudRadioButton9)
        Me.Controls.Add(Me.CloudRadioButton8)
        Me.Controls.Add(Me.CloudRadioButton7)
        Me.Controls.Add(Me.CloudRadioButton6)
        Me.Controls.Add(Me.CloudRadioButton5)
        Me.Controls.Add(Me.CloudRadioButton4)
        Me.Controls.Add(Me.CloudRadioButton3)
        Me.Controls.Add(Me.CloudRadioButton2)
        Me.Controls.Add(Me.CloudRadioButton1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SelectDictionaryForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = ""
        Me.Text = " Dictionary Selection"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CloudStartMenu2.ResumeLayout(False)
        Me.CloudStartMenu2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents CloudRadioButton1 As CloudToolkitN6.CloudRadioButton
    Friend WithEvents CloudRadioButton2 As CloudToolkitN6.CloudRadioButton
    Friend WithEvents CloudRadioButton3 As CloudToolkitN6.CloudRadioButton
    Friend WithEvents CloudRadioButton4 As CloudToolkitN6.CloudRadioButton
    Friend WithEvents CloudRadioButton5 As CloudToolkitN6.CloudRadioButton
    Friend WithEvents CloudRadioButton6 As CloudToolkitN6.CloudRadioButton
    Friend WithEvents CloudRadioButton7 As CloudToolkitN6.CloudRadioButton
    Friend WithEvents CloudRadioButton8 As CloudToolkitN6.CloudRadioButton
    Friend WithEvents CloudRadioButton9 As CloudToolkitN6.CloudRadioButton
    Friend WithEvents CloudRadioButton11 As CloudToolkitN6.CloudRadioButton
    Friend WithEvents CloudRadioButton12 As CloudToolkitN6.CloudRadioButton
    Friend WithEvents CloudRadioButton13 As CloudToolkitN6.CloudRadioButton
    Friend WithEvents CloudRadioButton14 As CloudToolkitN6.CloudRadioButton
    Friend WithEvents CloudButton1 As CloudToolkitN6.CloudButton
    Friend WithEvents CloudButton2 As CloudToolkitN6.CloudButton
    Friend WithEvents CloudStartMenu2 As CloudToolkitN6.Windows.Vista.CloudStartMenu
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
