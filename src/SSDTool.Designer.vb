<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SSDTool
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SSDTool))
    Me.btnTrim = New System.Windows.Forms.Button()
    Me.cboDrives = New System.Windows.Forms.ComboBox()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.lblDivider = New System.Windows.Forms.Label()
    Me.PictureBox1 = New System.Windows.Forms.PictureBox()
    Me.btnQuit = New System.Windows.Forms.Button()
    Me.lblAlignment = New System.Windows.Forms.Label()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.lblCache = New System.Windows.Forms.Label()
    CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'btnTrim
    '
    Me.btnTrim.Location = New System.Drawing.Point(274, 140)
    Me.btnTrim.Name = "btnTrim"
    Me.btnTrim.Size = New System.Drawing.Size(101, 23)
    Me.btnTrim.TabIndex = 0
    Me.btnTrim.Text = "Trim Freespace"
    Me.btnTrim.UseVisualStyleBackColor = True
    '
    'cboDrives
    '
    Me.cboDrives.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboDrives.FormattingEnabled = True
    Me.cboDrives.Location = New System.Drawing.Point(303, 43)
    Me.cboDrives.Name = "cboDrives"
    Me.cboDrives.Size = New System.Drawing.Size(42, 21)
    Me.cboDrives.TabIndex = 1
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(215, 27)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(220, 13)
    Me.Label1.TabIndex = 2
    Me.Label1.Text = "Please select your SSD from the list of drives:"
    '
    'lblDivider
    '
    Me.lblDivider.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lblDivider.Location = New System.Drawing.Point(12, 281)
    Me.lblDivider.Name = "lblDivider"
    Me.lblDivider.Size = New System.Drawing.Size(450, 2)
    Me.lblDivider.TabIndex = 4
    '
    'PictureBox1
    '
    Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
    Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
    Me.PictureBox1.Name = "PictureBox1"
    Me.PictureBox1.Size = New System.Drawing.Size(184, 256)
    Me.PictureBox1.TabIndex = 3
    Me.PictureBox1.TabStop = False
    '
    'btnQuit
    '
    Me.btnQuit.Location = New System.Drawing.Point(387, 300)
    Me.btnQuit.Name = "btnQuit"
    Me.btnQuit.Size = New System.Drawing.Size(75, 23)
    Me.btnQuit.TabIndex = 5
    Me.btnQuit.Text = "Close"
    Me.btnQuit.UseVisualStyleBackColor = True
    '
    'lblAlignment
    '
    Me.lblAlignment.Location = New System.Drawing.Point(215, 68)
    Me.lblAlignment.Name = "lblAlignment"
    Me.lblAlignment.Size = New System.Drawing.Size(220, 15)
    Me.lblAlignment.TabIndex = 7
    Me.lblAlignment.Text = "Alignment"
    Me.lblAlignment.TextAlign = System.Drawing.ContentAlignment.TopCenter
    Me.lblAlignment.Visible = False
    '
    'Label2
    '
    Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.Label2.Location = New System.Drawing.Point(10, 10)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(153, 260)
    Me.Label2.TabIndex = 8
    Me.Label2.Visible = False
    '
    'lblCache
    '
    Me.lblCache.Location = New System.Drawing.Point(215, 83)
    Me.lblCache.Name = "lblCache"
    Me.lblCache.Size = New System.Drawing.Size(220, 15)
    Me.lblCache.TabIndex = 9
    Me.lblCache.Text = "Cache"
    Me.lblCache.TextAlign = System.Drawing.ContentAlignment.TopCenter
    Me.lblCache.Visible = False
    '
    'SSDTool
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(474, 335)
    Me.Controls.Add(Me.lblCache)
    Me.Controls.Add(Me.lblAlignment)
    Me.Controls.Add(Me.btnQuit)
    Me.Controls.Add(Me.lblDivider)
    Me.Controls.Add(Me.PictureBox1)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.cboDrives)
    Me.Controls.Add(Me.btnTrim)
    Me.Controls.Add(Me.Label2)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.Name = "SSDTool"
    Me.Text = "SSD Tool 0.95"
    CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents btnTrim As System.Windows.Forms.Button
  Friend WithEvents cboDrives As System.Windows.Forms.ComboBox
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
  Friend WithEvents lblDivider As System.Windows.Forms.Label
  Friend WithEvents btnQuit As System.Windows.Forms.Button
  Friend WithEvents lblAlignment As System.Windows.Forms.Label
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents lblCache As System.Windows.Forms.Label

End Class
