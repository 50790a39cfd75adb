<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QueryEvents
    Inherits KMain.KDialog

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
        Me.Cancel_Button = New KMain.KControls.KButton
        Me.OK_Button = New KMain.KControls.KButton
        Me.pnlActionSendSerialDriver = New System.Windows.Forms.Panel
        Me.btnSerialDefaultDriver = New System.Windows.Forms.Button
        Me.lblSerialDriver = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.cmbSerialDriversCommand = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbSerialPort = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.PanelResults = New System.Windows.Forms.Panel
        Me.CheckBoxElseTrigger = New System.Windows.Forms.CheckBox
        Me.PanelCommErr = New System.Windows.Forms.Panel
        Me.Label7 = New System.Windows.Forms.Label
        Me.ComboBoxWaitingPeriod = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.NumericUpDownRetries = New System.Windows.Forms.NumericUpDown
        Me.CheckBoxCommErr = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.ComboBoxFreq = New System.Windows.Forms.ComboBox
        Me.ListViewResults = New System.Windows.Forms.ListView
        Me.pnlActionSendSerialDriver.SuspendLayout()
        Me.PanelResults.SuspendLayout()
        Me.PanelCommErr.SuspendLayout()
        CType(Me.NumericUpDownRetries, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Cancel_Button
        '
        Me.Cancel_Button.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.BackColor = System.Drawing.Color.White
        Me.Cancel_Button.BorderRadius = 5
        Me.Cancel_Button.ButtonBorderColor = System.Drawing.Color.White
        Me.Cancel_Button.ButtonEnabled = True
        Me.Cancel_Button.ButtonText = "Cancel"
        Me.Cancel_Button.DisabledImage = Nothing
        Me.Cancel_Button.DrawImage = False
        Me.Cancel_Button.FontSize = 9
        Me.Cancel_Button.Image = Nothing
        Me.Cancel_Button.ImagePosition = New System.Drawing.Point(0, 0)
        Me.Cancel_Button.Location = New System.Drawing.Point(236, 527)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.OverImage = Nothing
        Me.Cancel_Button.Seleceted = False
        Me.Cancel_Button.SelecetedImage = Nothing
        Me.Cancel_Button.SelectOnClick = False
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.TextHorizontalAnlignment = System.Drawing.StringAlignment.Center
        '
        'OK_Button
        '
        Me.OK_Button.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.BackColor = System.Drawing.Color.White
        Me.OK_Button.BorderRadius = 5
        Me.OK_Button.ButtonBorderColor = System.Drawing.Color.White
        Me.OK_Button.ButtonEnabled = True
        Me.OK_Button.ButtonText = "OK"
        Me.OK_Button.DisabledImage = Nothing
        Me.OK_Button.DrawImage = False
        Me.OK_Button.FontSize = 9
        Me.OK_Button.Image = Nothing
        Me.OK_Button.ImagePosition = New System.Drawing.Point(0, 0)
        Me.OK_Button.Location = New System.Drawing.Point(159, 527)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.OverImage = Nothing
        Me.OK_Button.Seleceted = False
        Me.OK_Button.SelecetedImage = Nothing
        Me.OK_Button.SelectOnClick = False
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.TextHorizontalAnlignment = System.Drawing.StringAlignment.Center
        '
        'pnlActionSendSerialDriver
        '
        Me.pnlActionSendSerialDriver.BackColor = System.Drawing.Color.White
        Me.pnlActionSendSerialDriver.Controls.Add(Me.btnSerialDefaultDriver)
        Me.pnlActionSendSerialDriver.Controls.Add(Me.lblSerialDriver)
        Me.pnlActionSendSerialDriver.Controls.Add(Me.Label33)
        Me.pnlActionSendSerialDriver.Controls.Add(Me.cmbSerialDriversCommand)
        Me.pnlActionSendSerialDriver.Controls.Add(Me.Label1)
        Me.pnlActionSendSerialDriver.Location = New System.Drawing.Point(6, 137)
        Me.pnlActionSendSerialDriver.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlActionSendSerialDriver.Name = "pnlActionSendSerialDriver"
        Me.pnlActionSendSerialDriver.Size = New System.Drawing.Size(299, 102)
        Me.pnlActionSendSerialDriver.TabIndex = 28
        '
        'btnSerialDefaultDriver
        '
        Me.btnSerialDefaultDriver.Enabled = False
        Me.btnSerialDefaultDriver.Location = New System.Drawing.Point(241, 3)
        Me.btnSerialDefaultDriver.Name = "btnSerialDefaultDriver"
        Me.btnSerialDefaultDriver.Size = New System.Drawing.Size(53, 21)
        Me.btnSerialDefaultDriver.TabIndex = 26
        Me.btnSerialDefaultDriver.Text = "Reset"
        Me.btnSerialDefaultDriver.UseVisualStyleBackColor = True
        Me.btnSerialDefaultDriver.Visible = False
        '
        'lblSerialDriver
        '
        Me.lblSerialDriver.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSerialDriver.Location = New System.Drawing.Point(6, 36)
        Me.lblSerialDriver.Name = "lblSerialDriver"
        Me.lblSerialDriver.Size = New System.Drawing.Size(288, 20)
        Me.lblSerialDriver.TabIndex = 25
        Me.lblSerialDriver.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(3, 21)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(35, 13)
        Me.Label33.TabIndex = 23
        Me.Label33.Text = "Driver"
        '
        'cmbSerialDriversCommand
        '
        Me.cmbSerialDriversCommand.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSerialDriversCommand.FormattingEnabled = True
        Me.cmbSerialDriversCommand.Location = New System.Drawing.Point(6, 78)
        Me.cmbSerialDriversCommand.Name = "cmbSerialDriversCommand"
        Me.cmbSerialDriversCommand.Size = New System.Drawing.Size(288, 21)
        Me.cmbSerialDriversCommand.Sorted = True
        Me.cmbSerialDriversCommand.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 62)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Query"
        '
        'cmbSerialPort
        '
        Me.cmbSerialPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSerialPort.FormattingEnabled = True
        Me.cmbSerialPort.Location = New System.Drawing.Point(12, 102)
        Me.cmbSerialPort.MaxDropDownItems = 20
        Me.cmbSerialPort.Name = "cmbSerialPort"
        Me.cmbSerialPort.Size = New System.Drawing.Size(288, 21)
        Me.cmbSerialPort.TabIndex = 27
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(9, 85)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(26, 13)
        Me.Label2.TabIndex = 29
        Me.Label2.Text = "Port"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(9, 37)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(291, 42)
        Me.Label3.TabIndex = 30
        Me.Label3.Text = "Please select the port and the query that will trigger the actions."
        '
        'PanelResults
        '
        Me.PanelResults.BackColor = System.Drawing.Color.White
        Me.PanelResults.Controls.Add(Me.CheckBoxElseTrigger)
        Me.PanelResults.Controls.Add(Me.PanelCommErr)
        Me.PanelResults.Controls.Add(Me.CheckBoxCommErr)
        Me.PanelResults.Controls.Add(Me.Label6)
        Me.PanelResults.Controls.Add(Me.Label4)
        Me.PanelResults.Controls.Add(Me.ComboBoxFreq)
        Me.PanelResults.Controls.Add(Me.ListViewResults)
        Me.PanelResults.Location = New System.Drawing.Point(6, 252)
        Me.PanelResults.Name = "PanelResults"
        Me.PanelResults.Size = New System.Drawing.Size(299, 269)
        Me.PanelResults.TabIndex = 27
        '
        'CheckBoxElseTrigger
        '
        Me.CheckBoxElseTrigger.AutoSize = True
        Me.CheckBoxElseTrigger.Location = New System.Drawing.Point(6, 126)
        Me.CheckBoxElseTrigger.Name = "CheckBoxElseTrigger"
        Me.CheckBoxElseTrigger.Size = New System.Drawing.Size(176, 17)
        Me.CheckBoxElseTrigger.TabIndex = 37
        Me.CheckBoxElseTrigger.Text = "Define No Match Result Trigger"
        Me.CheckBoxElseTrigger.UseVisualStyleBackColor = True
        '
        'PanelCommErr
        '
        Me.PanelCommErr.Controls.Add(Me.Label7)
        Me.PanelCommErr.Controls.Add(Me.ComboBoxWaitingPeriod)
        Me.PanelCommErr.Controls.Add(Me.Label5)
        Me.PanelCommErr.Controls.Add(Me.NumericUpDownRetries)
        Me.PanelCommErr.Location = New System.Drawing.Point(2, 196)
        Me.PanelCommErr.Name = "PanelCommErr"
        Me.PanelCommErr.Size = New System.Drawing.Size(292, 62)
        Me.PanelCommErr.TabIndex = 36
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(1, 32)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(76, 13)
        Me.Label7.TabIndex = 35
        Me.Label7.Text = "Waiting Period"
        '
        'ComboBoxWaitingPeriod
        '
        Me.ComboBoxWaitingPeriod.FormattingEnabled = True
        Me.ComboBoxWaitingPeriod.Items.AddRange(New Object() {"1 Second", "3 Seconds", "5 Seconds", "10 Seconds", "1 Minute"})
        Me.ComboBoxWaitingPeriod.Location = New System.Drawing.Point(151, 29)
        Me.ComboBoxWaitingPeriod.Name = "ComboBoxWaitingPeriod"
        Me.ComboBoxWaitingPeriod.Size = New System.Drawing.Size(141, 21)
        Me.ComboBoxWaitingPeriod.TabIndex = 34
        Me.ComboBoxWaitingPeriod.Text = "5 Seconds"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(1, 7)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(127, 13)
        Me.Label5.TabIndex = 32
        Me.Label5.Text = "Query Fail Num of Retries"
        '
        'NumericUpDownRetries
        '
        Me.NumericUpDownRetries.Location = New System.Drawing.Point(223, 5)
        Me.NumericUpDownRetries.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.NumericUpDownRetries.Name = "NumericUpDownRetries"
        Me.NumericUpDownRetries.Size = New System.Drawing.Size(69, 20)
        Me.NumericUpDownRetries.TabIndex = 33
        Me.NumericUpDownRetries.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'CheckBoxCommErr
        '
        Me.CheckBoxCommErr.AutoSize = True
        Me.CheckBoxCommErr.Location = New System.Drawing.Point(6, 177)
        Me.CheckBoxCommErr.Name = "CheckBoxCommErr"
        Me.CheckBoxCommErr.Size = New System.Drawing.Size(200, 17)
        Me.CheckBoxCommErr.TabIndex = 35
        Me.CheckBoxCommErr.Text = "Define Query Fail Trigger (Comm_Err)"
        Me.CheckBoxCommErr.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(3, 6)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(73, 13)
        Me.Label6.TabIndex = 34
        Me.Label6.Text = "Query Results"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(3, 153)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(93, 13)
        Me.Label4.TabIndex = 31
        Me.Label4.Text = "Send Query Every"
        '
        'ComboBoxFreq
        '
        Me.ComboBoxFreq.FormattingEnabled = True
        Me.ComboBoxFreq.Items.AddRange(New Object() {"30 Seconds", "1 Minute", "90 Seconds", "2 Minutes", "5 Minutes", "10 Minutes"})
        Me.ComboBoxFreq.Location = New System.Drawing.Point(153, 150)
        Me.ComboBoxFreq.Name = "ComboBoxFreq"
        Me.ComboBoxFreq.Size = New System.Drawing.Size(141, 21)
        Me.ComboBoxFreq.TabIndex = 1
        Me.ComboBoxFreq.Text = "1 Minute"
        '
        'ListViewResults
        '
        Me.ListViewResults.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListViewResults.CheckBoxes = True
        Me.ListViewResults.FullRowSelect = True
        Me.ListViewResults.GridLines = True
        Me.ListViewResults.HideSelection = False
        Me.ListViewResults.Location = New System.Drawing.Point(6, 22)
        Me.ListViewResults.Name = "ListViewResults"
        Me.ListViewResults.Size = New System.Drawing.Size(288, 97)
        Me.ListViewResults.TabIndex = 0
        Me.ListViewResults.UseCompatibleStateImageBehavior = False
        Me.ListViewResults.View = System.Windows.Forms.View.List
        '
        'QueryEvents
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(316, 562)
        Me.Controls.Add(Me.PanelResults)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.pnlActionSendSerialDriver)
        Me.Controls.Add(Me.cmbSerialPort)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "QueryEvents"
        Me.Text = "Query Events"
        Me.Controls.SetChildIndex(Me.OK_Button, 0)
        Me.Controls.SetChildIndex(Me.Cancel_Button, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.cmbSerialPort, 0)
        Me.Controls.SetChildIndex(Me.pnlActionSendSerialDriver, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.PanelResults, 0)
        Me.pnlActionSendSerialDriver.ResumeLayout(False)
        Me.pnlActionSendSerialDriver.PerformLayout()
        Me.PanelResults.ResumeLayout(False)
        Me.PanelResults.PerformLayout()
        Me.PanelCommErr.ResumeLayout(False)
        Me.PanelCommErr.PerformLayout()
        CType(Me.NumericUpDownRetries, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OK_Button As KMain.KControls.KButton
    Friend WithEvents Cancel_Button As KMain.KControls.KButton
    Friend WithEvents pnlActionSendSerialDriver As System.Windows.Forms.Panel
    Friend WithEvents btnSerialDefaultDriver As System.Windows.Forms.Button
    Friend WithEvents lblSerialDriver As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents cmbSerialDriversCommand As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbSerialPort As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PanelResults As System.Windows.Forms.Panel
    Friend WithEvents NumericUpDownRetries As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxFreq As System.Windows.Forms.ComboBox
    Friend WithEvents ListViewResults As System.Windows.Forms.ListView
    Friend WithEvents PanelCommErr As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxWaitingPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBoxCommErr As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxElseTrigger As System.Windows.Forms.CheckBox
End Class
