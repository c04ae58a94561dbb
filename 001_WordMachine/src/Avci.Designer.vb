<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Avci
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Avci))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.GlassLabel2 = New GlassUI.GlassLabel
        Me.GlassLabel1 = New GlassUI.GlassLabel
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel
        Me.GlassLabel3 = New GlassUI.GlassLabel
        Me.Label2 = New System.Windows.Forms.Label
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.ConfigTextBox = New System.Windows.Forms.TextBox
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(246, -27)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(231, 224)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.ConfigTextBox)
        Me.Panel1.Controls.Add(Me.GlassLabel2)
        Me.Panel1.Controls.Add(Me.GlassLabel1)
        Me.Panel1.Controls.Add(Me.LinkLabel2)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(478, 178)
        Me.Panel1.TabIndex = 2
        '
        'GlassLabel2
        '
        Me.GlassLabel2.BackColor = System.Drawing.Color.Transparent
        Me.GlassLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GlassLabel2.ForeColor = System.Drawing.Color.Gray
        Me.GlassLabel2.GlowColor = System.Drawing.SystemColors.Highlight
        Me.GlassLabel2.Image = Nothing
        Me.GlassLabel2.Location = New System.Drawing.Point(217, 21)
        Me.GlassLabel2.Name = "GlassLabel2"
        Me.GlassLabel2.Size = New System.Drawing.Size(23, 17)
        Me.GlassLabel2.TabIndex = 8
        Me.GlassLabel2.Text = "™ "
        Me.GlassLabel2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GlassLabel1
        '
        Me.GlassLabel1.AutoSize = True
        Me.GlassLabel1.BackColor = System.Drawing.Color.Transparent
        Me.GlassLabel1.Font = New System.Drawing.Font("Segoe UI", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GlassLabel1.ForeColor = System.Drawing.Color.Gray
        Me.GlassLabel1.GlowColor = System.Drawing.SystemColors.Highlight
        Me.GlassLabel1.Image = Nothing
        Me.GlassLabel1.Location = New System.Drawing.Point(9, 21)
        Me.GlassLabel1.Name = "GlassLabel1"
        Me.GlassLabel1.Size = New System.Drawing.Size(214, 37)
        Me.GlassLabel1.TabIndex = 2
        Me.GlassLabel1.Text = "Gearbox Galriro"
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel2.Location = New System.Drawing.Point(12, 131)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(154, 15)
        Me.LinkLabel2.TabIndex = 7
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "Visit company's homepage"
        '
        'GlassLabel3
        '
        Me.GlassLabel3.AutoSize = True
        Me.GlassLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GlassLabel3.GlowColor = System.Drawing.SystemColors.Highlight
        Me.GlassLabel3.Image = Nothing
        Me.GlassLabel3.Location = New System.Drawing.Point(9, 184)
        Me.GlassLabel3.Name = "GlassLabel3"
        Me.GlassLabel3.Size = New System.Drawing.Size(295, 15)
        Me.GlassLabel3.TabIndex = 3
        Me.GlassLabel3.Text = "Copyright © 2011 Gearbox Galriro. All rights reserved."
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(9, 199)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(295, 19)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Company developing ease - to - access softwares."
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(9, 230)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(237, 13)
        Me.LinkLabel1.TabIndex = 6
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Contact me : emailaddress@serviceprovider.com"
        '
        'ConfigTextBox
        '
        Me.ConfigTextBox.Location = New System.Drawing.Point(15, 64)
        Me.ConfigTextBox.Multiline = True
        Me.ConfigTextBox.Name = "ConfigTextBox"
        Me.ConfigTextBox.Size = New System.Drawing.Size(100, 20)
        Me.ConfigTextBox.TabIndex = 7
        Me.ConfigTextBox.Visible = False
        Me.ConfigTextBox.WordWrap = False
        '
        'Avci
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(478, 253)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.GlassLabel3)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Avci"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "About Gearbox Galriro"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GlassLabel1 As GlassUI.GlassLabel
    Friend WithEvents GlassLabel3 As GlassUI.GlassLabel
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents GlassLabel2 As GlassUI.GlassLabel
    Friend WithEvents ConfigTextBox As System.Windows.Forms.TextBox
End Class
