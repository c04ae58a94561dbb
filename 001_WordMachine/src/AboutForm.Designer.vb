<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AboutForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AboutForm))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.GlassLabel2 = New GlassUI.GlassLabel()
        Me.GlassLabel1 = New GlassUI.GlassLabel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GlassLabel3 = New GlassUI.GlassLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.TextBox1)
        Me.Panel1.Controls.Add(Me.GlassLabel2)
        Me.Panel1.Controls.Add(Me.GlassLabel1)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(508, 166)
        Me.Panel1.TabIndex = 0
        '
        'TextBox1
        '
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Location = New System.Drawing.Point(12, 75)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox1.Size = New System.Drawing.Size(304, 74)
        Me.TextBox1.TabIndex = 3
        Me.TextBox1.Text = resources.GetString("TextBox1.Text")
        '
        'GlassLabel2
        '
        Me.GlassLabel2.AutoSize = True
        Me.GlassLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GlassLabel2.GlowColor = System.Drawing.SystemColors.Highlight
        Me.GlassLabel2.Image = Nothing
        Me.GlassLabel2.Location = New System.Drawing.Point(10, 50)
        Me.GlassLabel2.Name = "GlassLabel2"
        Me.GlassLabel2.Size = New System.Drawing.Size(34, 15)
        Me.GlassLabel2.TabIndex = 2
        Me.GlassLabel2.Text = "1.0.4"
        '
        'GlassLabel1
        '
        Me.GlassLabel1.AutoSize = True
        Me.GlassLabel1.BackColor = System.Drawing.Color.Transparent
        Me.GlassLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GlassLabel1.ForeColor = System.Drawing.Color.Gray
        Me.GlassLabel1.GlowColor = System.Drawing.SystemColors.Highlight
        Me.GlassLabel1.Image = Nothing
        Me.GlassLabel1.Location = New System.Drawing.Point(3, 17)
        Me.GlassLabel1.Name = "GlassLabel1"
        Me.GlassLabel1.Size = New System.Drawing.Size(199, 31)
        Me.GlassLabel1.TabIndex = 1
        Me.GlassLabel1.Text = "Word Machine"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(348, 6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(155, 155)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'GlassLabel3
        '
        Me.GlassLabel3.AutoSize = True
        Me.GlassLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GlassLabel3.GlowColor = System.Drawing.SystemColors.Highlight
        Me.GlassLabel3.Image = Nothing
        Me.GlassLabel3.Location = New System.Drawing.Point(12, 172)
        Me.GlassLabel3.Name = "GlassLabel3"
        Me.GlassLabel3.Size = New System.Drawing.Size(295, 15)
        Me.GlassLabel3.TabIndex = 1
        Me.GlassLabel3.Text = "Copyright © 2011 Example Software. All rights reserved."
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(11, 237)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(485, 26)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Developed by - John Sample   (WordMachine provide very clean and easy to use " & _
            "interface. I don't think you will need any help/documentation files. Users can co" & _
            "ntact any time via email."
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(11, 190)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(448, 47)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "This program contains some third party material.Meanings of terms are provided by" & _
            " their respective owner (Selected dictionary). This program uses third party ico" & _
            "ns,images."
        '
        'AboutForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(508, 268)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GlassLabel3)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AboutForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "A"
        Me.Text = "About WordMachine"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GlassLabel2 As GlassUI.GlassLabel
    Friend WithEvents GlassLabel1 As GlassUI.GlassLabel
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents GlassLabel3 As GlassUI.GlassLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
