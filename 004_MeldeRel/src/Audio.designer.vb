<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Audio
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Audio))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.chbxMute = New System.Windows.Forms.CheckBox
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.lblVolume = New System.Windows.Forms.Label
        Me.trbVolume = New System.Windows.Forms.TrackBar
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.chbxMix = New System.Windows.Forms.CheckBox
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblBalance = New System.Windows.Forms.Label
        Me.trbBalance = New System.Windows.Forms.TrackBar
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.btnSet = New System.Windows.Forms.Button
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lblTrebel = New System.Windows.Forms.Label
        Me.trbTrebel = New System.Windows.Forms.TrackBar
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.lblMiddel = New System.Windows.Forms.Label
        Me.trbMiddel = New System.Windows.Forms.TrackBar
        Me.chbxLoudness = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblBass = New System.Windows.Forms.Label
        Me.trbBass = New System.Windows.Forms.TrackBar
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        CType(Me.trbVolume, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        CType(Me.trbBalance, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.trbTrebel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.trbMiddel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.trbBass, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox8)
        Me.GroupBox1.Controls.Add(Me.GroupBox7)
        Me.GroupBox1.Controls.Add(Me.GroupBox10)
        Me.GroupBox1.Controls.Add(Me.GroupBox6)
        Me.GroupBox1.Controls.Add(Me.GroupBox5)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(356, 450)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.chbxMute)
        Me.GroupBox8.Controls.Add(Me.GroupBox9)
        Me.GroupBox8.Location = New System.Drawing.Point(6, 61)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(107, 308)
        Me.GroupBox8.TabIndex = 9
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Volume"
        '
        'chbxMute
        '
        Me.chbxMute.AutoSize = True
        Me.chbxMute.Location = New System.Drawing.Point(14, 282)
        Me.chbxMute.Name = "chbxMute"
        Me.chbxMute.Size = New System.Drawing.Size(50, 17)
        Me.chbxMute.TabIndex = 8
        Me.chbxMute.Text = "Mute"
        Me.chbxMute.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.lblVolume)
        Me.GroupBox9.Controls.Add(Me.trbVolume)
        Me.GroupBox9.Location = New System.Drawing.Point(12, 17)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(84, 257)
        Me.GroupBox9.TabIndex = 7
        Me.GroupBox9.TabStop = False
        '
        'lblVolume
        '
        Me.lblVolume.AutoSize = True
        Me.lblVolume.Location = New System.Drawing.Point(33, 230)
        Me.lblVolume.Name = "lblVolume"
        Me.lblVolume.Size = New System.Drawing.Size(13, 13)
        Me.lblVolume.TabIndex = 3
        Me.lblVolume.Text = "0"
        '
        'trbVolume
        '
        Me.trbVolume.Location = New System.Drawing.Point(20, 17)
        Me.trbVolume.Maximum = 15
        Me.trbVolume.Minimum = -80
        Me.trbVolume.Name = "trbVolume"
        Me.trbVolume.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.trbVolume.Size = New System.Drawing.Size(45, 210)
        Me.trbVolume.TabIndex = 2
        Me.trbVolume.TickFrequency = 3
        Me.trbVolume.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.chbxMix)
        Me.GroupBox7.Location = New System.Drawing.Point(6, 10)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(107, 45)
        Me.GroupBox7.TabIndex = 10
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Input"
        '
        'chbxMix
        '
        Me.chbxMix.AutoSize = True
        Me.chbxMix.Location = New System.Drawing.Point(12, 19)
        Me.chbxMix.Name = "chbxMix"
        Me.chbxMix.Size = New System.Drawing.Size(42, 17)
        Me.chbxMix.TabIndex = 1
        Me.chbxMix.Text = "Mix"
        Me.chbxMix.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Label2)
        Me.GroupBox10.Controls.Add(Me.Label1)
        Me.GroupBox10.Controls.Add(Me.lblBalance)
        Me.GroupBox10.Controls.Add(Me.trbBalance)
        Me.GroupBox10.Location = New System.Drawing.Point(6, 375)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(278, 65)
        Me.GroupBox10.TabIndex = 6
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Balance"
        '
        'Label2
        '
        Me.Label2.Image = CType(resources.GetObject("Label2.Image"), System.Drawing.Image)
        Me.Label2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label2.Location = New System.Drawing.Point(245, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(18, 27)
        Me.Label2.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.Image = My.Resources.Resources.left_speaker
        Me.Label1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1.Location = New System.Drawing.Point(17, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 19)
        Me.Label1.TabIndex = 4
        '
        'lblBalance
        '
        Me.lblBalance.AutoSize = True
        Me.lblBalance.Location = New System.Drawing.Point(133, 46)
        Me.lblBalance.Name = "lblBalance"
        Me.lblBalance.Size = New System.Drawing.Size(13, 13)
        Me.lblBalance.TabIndex = 3
        Me.lblBalance.Text = "0"
        '
        'trbBalance
        '
        Me.trbBalance.Location = New System.Drawing.Point(32, 17)
        Me.trbBalance.Maximum = 15
        Me.trbBalance.Minimum = -15
        Me.trbBalance.Name = "trbBalance"
        Me.trbBalance.Size = New System.Drawing.Size(215, 45)
        Me.trbBalance.TabIndex = 2
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.btnSet)
        Me.GroupBox6.Location = New System.Drawing.Point(290, 375)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(57, 65)
        Me.GroupBox6.TabIndex = 9
        Me.GroupBox6.TabStop = False
        '
        'btnSet
        '
        Me.btnSet.Location = New System.Drawing.Point(4, 14)
        Me.btnSet.Name = "btnSet"
        Me.btnSet.Size = New System.Drawing.Size(48, 45)
        Me.btnSet.TabIndex = 3
        Me.btnSet.Text = "Set"
        Me.btnSet.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.GroupBox3)
        Me.GroupBox5.Controls.Add(Me.GroupBox4)
        Me.GroupBox5.Controls.Add(Me.chbxLoudness)
        Me.GroupBox5.Controls.Add(Me.GroupBox2)
        Me.GroupBox5.Location = New System.Drawing.Point(122, 61)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(225, 308)
        Me.GroupBox5.TabIndex = 8
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "EQ"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblTrebel)
        Me.GroupBox3.Controls.Add(Me.trbTrebel)
        Me.GroupBox3.Location = New System.Drawing.Point(148, 19)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(60, 255)
        Me.GroupBox3.TabIndex = 6
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Treble"
        '
        'lblTrebel
        '
        Me.lblTrebel.AutoSize = True
        Me.lblTrebel.Location = New System.Drawing.Point(24, 230)
        Me.lblTrebel.Name = "lblTrebel"
        Me.lblTrebel.Size = New System.Drawing.Size(13, 13)
        Me.lblTrebel.TabIndex = 3
        Me.lblTrebel.Text = "0"
        '
        'trbTrebel
        '
        Me.trbTrebel.Location = New System.Drawing.Point(9, 17)
        Me.trbTrebel.Maximum = 15
        Me.trbTrebel.Minimum = -15
        Me.trbTrebel.Name = "trbTrebel"
        Me.trbTrebel.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.trbTrebel.Size = New System.Drawing.Size(45, 210)
        Me.trbTrebel.TabIndex = 2
        Me.trbTrebel.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lblMiddel)
        Me.GroupBox4.Controls.Add(Me.trbMiddel)
        Me.GroupBox4.Location = New System.Drawing.Point(82, 17)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(60, 257)
        Me.GroupBox4.TabIndex = 6
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Middle"
        '
        'lblMiddel
        '
        Me.lblMiddel.AutoSize = True
        Me.lblMiddel.Location = New System.Drawing.Point(23, 230)
        Me.lblMiddel.Name = "lblMiddel"
        Me.lblMiddel.Size = New System.Drawing.Size(13, 13)
        Me.lblMiddel.TabIndex = 3
        Me.lblMiddel.Text = "0"
        '
        'trbMiddel
        '
        Me.trbMiddel.Location = New System.Drawing.Point(9, 17)
        Me.trbMiddel.Maximum = 15
        Me.trbMiddel.Minimum = -15
        Me.trbMiddel.Name = "trbMiddel"
        Me.trbMiddel.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.trbMiddel.Size = New System.Drawing.Size(45, 210)
        Me.trbMiddel.TabIndex = 2
        Me.trbMiddel.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'chbxLoudness
        '
        Me.chbxLoudness.AutoSize = True
        Me.chbxLoudness.Location = New System.Drawing.Point(17, 282)
        Me.chbxLoudness.Name = "chbxLoudness"
        Me.chbxLoudness.Size = New System.Drawing.Size(56, 17)
        Me.chbxLoudness.TabIndex = 7
        Me.chbxLoudness.Text = "-15 db"
        Me.chbxLoudness.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblBass)
        Me.GroupBox2.Controls.Add(Me.trbBass)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 17)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(60, 257)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Bass"
        '
        'lblBass
        '
        Me.lblBass.AutoSize = True
        Me.lblBass.Location = New System.Drawing.Point(22, 230)
        Me.lblBass.Name = "lblBass"
        Me.lblBass.Size = New System.Drawing.Size(13, 13)
        Me.lblBass.TabIndex = 3
        Me.lblBass.Text = "0"
        '
        'trbBass
        '
        Me.trbBass.Location = New System.Drawing.Point(9, 17)
        Me.trbBass.Maximum = 15
        Me.trbBass.Minimum = -15
        Me.trbBass.Name = "trbBass"
        Me.trbBass.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.trbBass.Size = New System.Drawing.Size(45, 210)
        Me.trbBass.TabIndex = 2
        Me.trbBass.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'Audio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(364, 460)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Audio"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Audio"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        CType(Me.trbVolume, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        CType(Me.trbBalance, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.trbTrebel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.trbMiddel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.trbBass, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chbxMix As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblBass As System.Windows.Forms.Label
    Friend WithEvents trbBass As System.Windows.Forms.TrackBar
    Friend WithEvents chbxLoudness As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSet As System.Windows.Forms.Button
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblTrebel As System.Windows.Forms.Label
    Friend WithEvents trbTrebel As System.Windows.Forms.TrackBar
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents lblMiddel As System.Windows.Forms.Label
    Friend WithEvents trbMiddel As System.Windows.Forms.TrackBar
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents lblBalance As System.Windows.Forms.Label
    Friend WithEvents trbBalance As System.Windows.Forms.TrackBar
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents lblVolume As System.Windows.Forms.Label
    Friend WithEvents trbVolume As System.Windows.Forms.TrackBar
    Friend WithEvents chbxMute As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
