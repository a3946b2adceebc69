<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RegistryKeys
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RegistryKeys))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.chkMSA2010 = New System.Windows.Forms.CheckBox()
        Me.chkMSA2013 = New System.Windows.Forms.CheckBox()
        Me.chkMSA2016 = New System.Windows.Forms.CheckBox()
        Me.chkMSWBC = New System.Windows.Forms.CheckBox()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(116, 21)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Registry Keys "
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.Logo
        Me.PictureBox2.Location = New System.Drawing.Point(265, 12)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(139, 52)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 6
        Me.PictureBox2.TabStop = False
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(294, 154)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(110, 27)
        Me.Button1.TabIndex = 7
        Me.Button1.Text = "OK / Close"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'chkMSA2010
        '
        Me.chkMSA2010.AutoSize = True
        Me.chkMSA2010.Location = New System.Drawing.Point(12, 45)
        Me.chkMSA2010.Name = "chkMSA2010"
        Me.chkMSA2010.Size = New System.Drawing.Size(143, 19)
        Me.chkMSA2010.TabIndex = 8
        Me.chkMSA2010.Text = "Microsoft Access 2010"
        Me.chkMSA2010.UseVisualStyleBackColor = True
        '
        'chkMSA2013
        '
        Me.chkMSA2013.AutoSize = True
        Me.chkMSA2013.Location = New System.Drawing.Point(12, 70)
        Me.chkMSA2013.Name = "chkMSA2013"
        Me.chkMSA2013.Size = New System.Drawing.Size(143, 19)
        Me.chkMSA2013.TabIndex = 9
        Me.chkMSA2013.Text = "Microsoft Access 2013"
        Me.chkMSA2013.UseVisualStyleBackColor = True
        '
        'chkMSA2016
        '
        Me.chkMSA2016.AutoSize = True
        Me.chkMSA2016.Location = New System.Drawing.Point(12, 95)
        Me.chkMSA2016.Name = "chkMSA2016"
        Me.chkMSA2016.Size = New System.Drawing.Size(143, 19)
        Me.chkMSA2016.TabIndex = 10
        Me.chkMSA2016.Text = "Microsoft Access 2016"
        Me.chkMSA2016.UseVisualStyleBackColor = True
        '
        'chkMSWBC
        '
        Me.chkMSWBC.AutoSize = True
        Me.chkMSWBC.Location = New System.Drawing.Point(12, 120)
        Me.chkMSWBC.Name = "chkMSWBC"
        Me.chkMSWBC.Size = New System.Drawing.Size(192, 19)
        Me.chkMSWBC.TabIndex = 11
        Me.chkMSWBC.Text = "Microsoft Web Browser Control"
        Me.chkMSWBC.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 193)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(416, 22)
        Me.StatusStrip1.TabIndex = 12
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(120, 17)
        Me.ToolStripStatusLabel1.Text = "ToolStripStatusLabel1"
        '
        'RegistryKeys
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(416, 215)
        Me.ControlBox = False
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.chkMSWBC)
        Me.Controls.Add(Me.chkMSA2016)
        Me.Controls.Add(Me.chkMSA2013)
        Me.Controls.Add(Me.chkMSA2010)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "RegistryKeys"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SOLTEZO software - Registry Keys"
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents chkMSA2010 As System.Windows.Forms.CheckBox
    Friend WithEvents chkMSA2013 As System.Windows.Forms.CheckBox
    Friend WithEvents chkMSA2016 As System.Windows.Forms.CheckBox
    Friend WithEvents chkMSWBC As System.Windows.Forms.CheckBox
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel

End Class
