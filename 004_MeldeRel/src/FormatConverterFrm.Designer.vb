<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormatConverterFrm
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkTopmost = New System.Windows.Forms.CheckBox
        Me.txtBytesSource = New System.Windows.Forms.RichTextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtBytesConverted = New System.Windows.Forms.RichTextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.txtDelimiterOther = New System.Windows.Forms.TextBox
        Me.rbnDelimiterOther = New System.Windows.Forms.RadioButton
        Me.rbnDelimiterSpace = New System.Windows.Forms.RadioButton
        Me.rbnDelimiterComma = New System.Windows.Forms.RadioButton
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.txtHexSuffix = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtHexPrefix = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.txtDecimalSuffix = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtDecimalPrefix = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.rbnConvertASCII2 = New System.Windows.Forms.RadioButton
        Me.rbnConvertASCII1 = New System.Windows.Forms.RadioButton
        Me.rbnConvertDecimal = New System.Windows.Forms.RadioButton
        Me.rbnConvertHex = New System.Windows.Forms.RadioButton
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkTopmost
        '
        Me.chkTopmost.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkTopmost.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkTopmost.AutoSize = True
        Me.chkTopmost.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkTopmost.Location = New System.Drawing.Point(386, 202)
        Me.chkTopmost.Name = "chkTopmost"
        Me.chkTopmost.Size = New System.Drawing.Size(83, 23)
        Me.chkTopmost.TabIndex = 6
        Me.chkTopmost.Text = "Always on top"
        Me.chkTopmost.UseVisualStyleBackColor = True
        '
        'txtBytesSource
        '
        Me.txtBytesSource.DetectUrls = False
        Me.txtBytesSource.Location = New System.Drawing.Point(6, 19)
        Me.txtBytesSource.Multiline = False
        Me.txtBytesSource.Name = "txtBytesSource"
        Me.txtBytesSource.Size = New System.Drawing.Size(333, 20)
        Me.txtBytesSource.TabIndex = 1
        Me.txtBytesSource.Text = ""
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtBytesSource)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(345, 52)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Source"
        '
        'txtBytesConverted
        '
        Me.txtBytesConverted.DetectUrls = False
        Me.txtBytesConverted.Location = New System.Drawing.Point(6, 19)
        Me.txtBytesConverted.Multiline = False
        Me.txtBytesConverted.Name = "txtBytesConverted"
        Me.txtBytesConverted.ReadOnly = True
        Me.txtBytesConverted.Size = New System.Drawing.Size(333, 20)
        Me.txtBytesConverted.TabIndex = 1
        Me.txtBytesConverted.TabStop = False
        Me.txtBytesConverted.Text = ""
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtBytesConverted)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 70)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(345, 52)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Converted"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtDelimiterOther)
        Me.GroupBox3.Controls.Add(Me.rbnDelimiterOther)
        Me.GroupBox3.Controls.Add(Me.rbnDelimiterSpace)
        Me.GroupBox3.Controls.Add(Me.rbnDelimiterComma)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 128)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(111, 98)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Bytes delimiter"
        '
        'txtDelimiterOther
        '
        Me.txtDelimiterOther.Location = New System.Drawing.Point(66, 64)
        Me.txtDelimiterOther.MaxLength = 3
        Me.txtDelimiterOther.Name = "txtDelimiterOther"
        Me.txtDelimiterOther.Size = New System.Drawing.Size(30, 20)
        Me.txtDelimiterOther.TabIndex = 3
        Me.txtDelimiterOther.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'rbnDelimiterOther
        '
        Me.rbnDelimiterOther.AutoSize = True
        Me.rbnDelimiterOther.Location = New System.Drawing.Point(6, 65)
        Me.rbnDelimiterOther.Name = "rbnDelimiterOther"
        Me.rbnDelimiterOther.Size = New System.Drawing.Size(54, 17)
        Me.rbnDelimiterOther.TabIndex = 2
        Me.rbnDelimiterOther.TabStop = True
        Me.rbnDelimiterOther.Text = "Other:"
        Me.rbnDelimiterOther.UseVisualStyleBackColor = True
        '
        'rbnDelimiterSpace
        '
        Me.rbnDelimiterSpace.AutoSize = True
        Me.rbnDelimiterSpace.Location = New System.Drawing.Point(6, 42)
        Me.rbnDelimiterSpace.Name = "rbnDelimiterSpace"
        Me.rbnDelimiterSpace.Size = New System.Drawing.Size(56, 17)
        Me.rbnDelimiterSpace.TabIndex = 1
        Me.rbnDelimiterSpace.TabStop = True
        Me.rbnDelimiterSpace.Text = "Space"
        Me.rbnDelimiterSpace.UseVisualStyleBackColor = True
        '
        'rbnDelimiterComma
        '
        Me.rbnDelimiterComma.AutoSize = True
        Me.rbnDelimiterComma.Checked = True
        Me.rbnDelimiterComma.Location = New System.Drawing.Point(6, 19)
        Me.rbnDelimiterComma.Name = "rbnDelimiterComma"
        Me.rbnDelimiterComma.Size = New System.Drawing.Size(60, 17)
        Me.rbnDelimiterComma.TabIndex = 0
        Me.rbnDelimiterComma.TabStop = True
        Me.rbnDelimiterComma.Text = "Comma"
        Me.rbnDelimiterComma.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.TableLayoutPanel1)
        Me.GroupBox4.Location = New System.Drawing.Point(129, 128)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(111, 98)
        Me.GroupBox4.TabIndex = 4
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Hex values"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(6, 16)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(99, 76)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Panel1.AutoSize = True
        Me.Panel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel1.Controls.Add(Me.txtHexSuffix)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtHexPrefix)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Location = New System.Drawing.Point(10, 13)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(78, 49)
        Me.Panel1.TabIndex = 6
        '
        'txtHexSuffix
        '
        Me.txtHexSuffix.Location = New System.Drawing.Point(45, 26)
        Me.txtHexSuffix.MaxLength = 3
        Me.txtHexSuffix.Name = "txtHexSuffix"
        Me.txtHexSuffix.Size = New System.Drawing.Size(30, 20)
        Me.txtHexSuffix.TabIndex = 1
        Me.txtHexSuffix.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(36, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Prefix:"
        '
        'txtHexPrefix
        '
        Me.txtHexPrefix.Location = New System.Drawing.Point(45, 3)
        Me.txtHexPrefix.MaxLength = 3
        Me.txtHexPrefix.Name = "txtHexPrefix"
        Me.txtHexPrefix.Size = New System.Drawing.Size(30, 20)
        Me.txtHexPrefix.TabIndex = 0
        Me.txtHexPrefix.Text = "0x"
        Me.txtHexPrefix.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 29)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(36, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Suffix:"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.TableLayoutPanel2)
        Me.GroupBox5.Location = New System.Drawing.Point(246, 128)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(111, 98)
        Me.GroupBox5.TabIndex = 5
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Decimal values"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Panel2, 0, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(6, 16)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(99, 76)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Panel2.AutoSize = True
        Me.Panel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel2.Controls.Add(Me.txtDecimalSuffix)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.txtDecimalPrefix)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Location = New System.Drawing.Point(10, 13)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(78, 49)
        Me.Panel2.TabIndex = 6
        '
        'txtDecimalSuffix
        '
        Me.txtDecimalSuffix.Location = New System.Drawing.Point(45, 26)
        Me.txtDecimalSuffix.MaxLength = 3
        Me.txtDecimalSuffix.Name = "txtDecimalSuffix"
        Me.txtDecimalSuffix.Size = New System.Drawing.Size(30, 20)
        Me.txtDecimalSuffix.TabIndex = 1
        Me.txtDecimalSuffix.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(36, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Prefix:"
        '
        'txtDecimalPrefix
        '
        Me.txtDecimalPrefix.Location = New System.Drawing.Point(45, 3)
        Me.txtDecimalPrefix.MaxLength = 3
        Me.txtDecimalPrefix.Name = "txtDecimalPrefix"
        Me.txtDecimalPrefix.Size = New System.Drawing.Size(30, 20)
        Me.txtDecimalPrefix.TabIndex = 0
        Me.txtDecimalPrefix.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 29)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(36, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Suffix:"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.rbnConvertASCII2)
        Me.GroupBox6.Controls.Add(Me.rbnConvertASCII1)
        Me.GroupBox6.Controls.Add(Me.rbnConvertDecimal)
        Me.GroupBox6.Controls.Add(Me.rbnConvertHex)
        Me.GroupBox6.Location = New System.Drawing.Point(363, 12)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(111, 110)
        Me.GroupBox6.TabIndex = 2
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Convert to"
        '
        'rbnConvertASCII2
        '
        Me.rbnConvertASCII2.AutoSize = True
        Me.rbnConvertASCII2.Location = New System.Drawing.Point(6, 88)
        Me.rbnConvertASCII2.Name = "rbnConvertASCII2"
        Me.rbnConvertASCII2.Size = New System.Drawing.Size(76, 17)
        Me.rbnConvertASCII2.TabIndex = 3
        Me.rbnConvertASCII2.TabStop = True
        Me.rbnConvertASCII2.Text = "ASCII Only"
        Me.rbnConvertASCII2.UseVisualStyleBackColor = True
        '
        'rbnConvertASCII1
        '
        Me.rbnConvertASCII1.AutoSize = True
        Me.rbnConvertASCII1.Location = New System.Drawing.Point(6, 65)
        Me.rbnConvertASCII1.Name = "rbnConvertASCII1"
        Me.rbnConvertASCII1.Size = New System.Drawing.Size(83, 17)
        Me.rbnConvertASCII1.TabIndex = 2
        Me.rbnConvertASCII1.TabStop = True
        Me.rbnConvertASCII1.Text = "ASCII + Hex"
        Me.rbnConvertASCII1.UseVisualStyleBackColor = True
        '
        'rbnConvertDecimal
        '
        Me.rbnConvertDecimal.AutoSize = True
        Me.rbnConvertDecimal.Location = New System.Drawing.Point(6, 42)
        Me.rbnConvertDecimal.Name = "rbnConvertDecimal"
        Me.rbnConvertDecimal.Size = New System.Drawing.Size(63, 17)
        Me.rbnConvertDecimal.TabIndex = 1
        Me.rbnConvertDecimal.TabStop = True
        Me.rbnConvertDecimal.Text = "Decimal"
        Me.rbnConvertDecimal.UseVisualStyleBackColor = True
        '
        'rbnConvertHex
        '
        Me.rbnConvertHex.AutoSize = True
        Me.rbnConvertHex.Checked = True
        Me.rbnConvertHex.Location = New System.Drawing.Point(6, 19)
        Me.rbnConvertHex.Name = "rbnConvertHex"
        Me.rbnConvertHex.Size = New System.Drawing.Size(44, 17)
        Me.rbnConvertHex.TabIndex = 0
        Me.rbnConvertHex.TabStop = True
        Me.rbnConvertHex.Text = "Hex"
        Me.rbnConvertHex.UseVisualStyleBackColor = True
        '
        'FormatConverterFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(481, 237)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.chkTopmost)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormatConverterFrm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Format Converter"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkTopmost As System.Windows.Forms.CheckBox
    Friend WithEvents txtBytesSource As System.Windows.Forms.RichTextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtBytesConverted As System.Windows.Forms.RichTextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtDelimiterOther As System.Windows.Forms.TextBox
    Friend WithEvents rbnDelimiterOther As System.Windows.Forms.RadioButton
    Friend WithEvents rbnDelimiterSpace As System.Windows.Forms.RadioButton
    Friend WithEvents rbnDelimiterComma As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtHexSuffix As System.Windows.Forms.TextBox
    Friend WithEvents txtHexPrefix As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtDecimalSuffix As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDecimalPrefix As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents rbnConvertASCII2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbnConvertASCII1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbnConvertDecimal As System.Windows.Forms.RadioButton
    Friend WithEvents rbnConvertHex As System.Windows.Forms.RadioButton
End Class
