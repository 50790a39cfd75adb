Public Class KeypadColorDialog
    ''' <summary>
    ''' Colour painted on the on-screen swatch. The caller sets it before showing the dialog,
    ''' because the Load handler paints the swatch from it. Each grid click then replaces it with
    ''' the shade for that cell.
    ''' </summary>
    Public pcColor As Color
    ''' <summary>
    ''' Colour given as plain channel values. Only a grid click assigns it, so if the user confirms
    ''' without clicking a cell it still holds whatever it had before the dialog opened.
    ''' </summary>
    Public deviceColor As Color
    ''' <summary>
    ''' Chosen light behaviour. Load checks the radio button that matches this value, and the radio
    ''' handler keeps it in step with the user's choice afterwards.
    ''' </summary>
    Public lightAction As ActionParts.ButtonLightAction = ActionParts.ButtonLightAction.NoChange
    Public rgbtype As ControlDevice.DeviceRGBType = ControlDevice.DeviceRGBType.FullRGB

    ''' <summary>
    ''' Catches Enter and Escape before the focused control sees them. This lets Enter confirm and
    ''' Escape cancel even while a grid button or radio button has focus. Returning True marks the
    ''' key as handled, and any other key goes on to the base form.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = Keys.Enter Then
            ' The click handlers ignore sender and e, so passing Nothing is enough to reuse them
            ' here.
            ButtonOK_Click(Nothing, Nothing)
            Return True
        ElseIf keyData = Keys.Escape Then
            cancelBtn_Click(Nothing, Nothing)
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        ' Setting DialogResult makes ShowDialog return OK. The caller then reads the public
        ' fields, which still hold the user's choices after Close.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cancelBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cancelBtn.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub KeypadColorDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Puts the form's top-left corner at the mouse pointer, using screen coordinates.
        Me.Location = Cursor.Position
        ' Load reads pcColor and lightAction, so the caller must assign them before the dialog is
        ' shown.
        RefreshColorResult(pcColor)
        ' Checking a radio button here raises CheckedChanged, which writes the same value back
        ' into lightAction, so the field is unchanged.
        RefreshLightAction(lightAction)
    End Sub

    ''' <summary>
    ''' Maps each of the five actions to one radio button. A value outside these cases leaves every
    ''' radio button as it was.
    ''' </summary>
    Public Sub RefreshLightAction(ByVal action As ActionParts.ButtonLightAction)
        Select Case action
            Case ActionParts.ButtonLightAction.NoChange
                RadioButton1.Checked = True
            Case ActionParts.ButtonLightAction.On_
                RadioButton2.Checked = True
            Case ActionParts.ButtonLightAction.Off
                RadioButton3.Checked = True
            Case ActionParts.ButtonLightAction.SlowBlink
                RadioButton4.Checked = True
            Case ActionParts.ButtonLightAction.FastBlink
                RadioButton5.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' Changes only the swatch's BackColor. It does not touch pnlColor.Tag or any of the public
    ''' fields.
    ''' </summary>
    Public Sub RefreshColorResult(ByVal blc As Color)
        Me.pnlColor.BackColor = blc
    End Sub

    ''' <summary>
    ''' Returns pnlColor.Tag cast to BacklightColor when the Tag holds one, and Nothing otherwise.
    ''' This includes the case where Tag is empty.
    ''' </summary>
    Public Function GetColorResult() As BacklightColor
        If Me.pnlColor.Tag IsNot Nothing AndAlso TypeOf (Me.pnlColor.Tag) Is BacklightColor Then
            Return CType(Me.pnlColor.Tag, BacklightColor)
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' One handler serves all five radio buttons and tells them apart by control Name. Unchecking
    ''' also raises CheckedChanged, so only the button becoming checked writes lightAction. This
    ''' keeps the field correct whichever order the two events arrive in.
    ''' </summary>
    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton5.CheckedChanged, RadioButton4.CheckedChanged, RadioButton3.CheckedChanged, RadioButton2.CheckedChanged, RadioButton1.CheckedChanged
        Dim rdb As RadioButton = CType(sender, RadioButton)
        Select Case rdb.Name
            Case "RadioButton1"
                If rdb.Checked Then
                    lightAction = ActionParts.ButtonLightAction.NoChange
                End If

            Case "RadioButton2"
                If rdb.Checked Then
                    lightAction = ActionParts.ButtonLightAction.On_
                End If

            Case "RadioButton3"
                If rdb.Checked Then
                    lightAction = ActionParts.ButtonLightAction.Off
                End If

            Case "RadioButton4"
                If rdb.Checked Then
                    lightAction = ActionParts.ButtonLightAction.SlowBlink
                End If

            Case "RadioButton5"
                If rdb.Checked Then
                    lightAction = ActionParts.ButtonLightAction.FastBlink
                End If
        End Select
    End Sub

    ''' <summary>
    ''' One handler serves all 27 grid buttons. Each button's cell in TableTriggersButtons picks a
    ''' colour pair: the column (0 to 8) picks the hue and the row (0 to 2) picks the level. For
    ''' example, column 3, row 1 sets deviceColor to (0, &amp;HBF, 0) and pcColor from &amp;HA3FF33.
    ''' </summary>
    Private Sub KButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KButton6.Click, KButton8.Click, KButton9.Click, KButton10.Click, KButton11.Click, KButton13.Click, KButton12.Click, KButton14.Click, KButton18.Click, KButton17.Click, KButton16.Click, KButton15.Click, KButton22.Click, KButton21.Click, KButton20.Click, KButton19.Click, KButton25.Click, KButton24.Click, KButton23.Click, KButton27.Click, KButton26.Click, KButton7.Click, KButton1.Click, KButton3.Click, KButton5.Click, KButton4.Click, KButton2.Click
        Dim btn As KMain.KControls.KButton = CType(sender, KMain.KControls.KButton)
        Dim column As Integer = TableTriggersButtons.GetColumn(btn)
        Dim row As Integer = TableTriggersButtons.GetRow(btn)
        ' A cell outside columns 0 to 8 or rows 0 to 2 leaves both colours unchanged, but the
        ' swatch is still repainted below.
        Select Case column
            Case 0
                Select Case row
                    Case 0
                        ' Column 0 is grey: all three channels are equal and step down from &HFF
                        ' through &HBF to &H7F.
                        deviceColor = Color.FromArgb(&HFF, &HFF, &HFF)
                        pcColor = KMain.KStyle.getRGBColor(&HFFFFFF)
                    Case 1
                        deviceColor = Color.FromArgb(&HBF, &HBF, &HBF)
                        pcColor = KMain.KStyle.getRGBColor(&HFCFCFC)
                    Case 2
                        deviceColor = Color.FromArgb(&H7F, &H7F, &H7F)
                        pcColor = KMain.KStyle.getRGBColor(&HFAFAFA)
                End Select
            Case 1
                Select Case row
                    Case 0
                        ' In the colour columns each row lowers the device channels, for example
                        ' &HFF, &HBF and &H5F here, while the on-screen value moves to a paler
                        ' tint.
                        deviceColor = Color.FromArgb(0, 0, &HFF)
                        pcColor = KMain.KStyle.getRGBColor(&H99FF)
                    Case 1
                        deviceColor = Color.FromArgb(0, 0, &HBF)
                        pcColor = KMain.KStyle.getRGBColor(&H66C2FF)
                    Case 2
                        deviceColor = Color.FromArgb(0, 0, &H5F)
                        pcColor = KMain.KStyle.getRGBColor(&HB3E0FF)
                End Select
            Case 2
                Select Case row
                    Case 0
                        deviceColor = Color.FromArgb(0, &HFF, &HFF)
                        pcColor = KMain.KStyle.getRGBColor(&HCCFF)
                    Case 1
                        deviceColor = Color.FromArgb(0, &HBF, &HBF)
                        pcColor = KMain.KStyle.getRGBColor(&H66E0FF)
                    Case 2
                        deviceColor = Color.FromArgb(0, &H5F, &H5F)
                        pcColor = KMain.KStyle.getRGBColor(&HB3F0FF)
                End Select
            Case 3
                Select Case row
                    Case 0
                        deviceColor = Color.FromArgb(0, &HFF, 0)
                        pcColor = KMain.KStyle.getRGBColor(&H66FF33)
                    Case 1
                        deviceColor = Color.FromArgb(0, &HBF, 0)
                        pcColor = KMain.KStyle.getRGBColor(&HA3FF33)
                    Case 2
                        deviceColor = Color.FromArgb(0, &H5F, 0)
                        pcColor = KMain.KStyle.getRGBColor(&HD1FFC2)
                End Select
            Case 4
                Select Case row
                    Case 0
                        deviceColor = Color.FromArgb(&HFF, &HFF, 0)
                        pcColor = KMain.KStyle.getRGBColor(&HFFFF00)
                    Case 1
                        deviceColor = Color.FromArgb(&HBF, &HBF, 0)
                        pcColor = KMain.KStyle.getRGBColor(&HFFFF66)
                    Case 2
                        deviceColor = Color.FromArgb(&H5F, &H5F, 0)
                        pcColor = KMain.KStyle.getRGBColor(&HFFFFB3)
                End Select
            Case 5
                Select Case row
                    Case 0
                        deviceColor = Color.FromArgb(&HFF, 0, 0)
                        pcColor = KMain.KStyle.getRGBColor(&HFF0033)
                    Case 1
                        deviceColor = Color.FromArgb(&HBF, 0, 0)
                        pcColor = KMain.KStyle.getRGBColor(&HFF6684)
                    Case 2
                        deviceColor = Color.FromArgb(&H5F, 0, 0)
                        pcColor = KMain.KStyle.getRGBColor(&HFFB3C2)
                End Select
            Case 6
                Select Case row
                    Case 0
                        deviceColor = Color.FromArgb(&HFF, 0, &HFF)
                        pcColor = KMain.KStyle.getRGBColor(&HCC66CC)
                    Case 1
                        deviceColor = Color.FromArgb(&HBF, 0, &HBF)
                        pcColor = KMain.KStyle.getRGBColor(&HE0A3E0)
                    Case 2
                        deviceColor = Color.FromArgb(&H5F, 0, &H5F)
                        pcColor = KMain.KStyle.getRGBColor(&HF0D1F0)
                End Select
            Case 7
                Select Case row
                    Case 0
                        ' Column 7 combines full red with part green, and both channels step down
                        ' together across the rows.
                        deviceColor = Color.FromArgb(&HFF, &HBF, 0)
                        pcColor = KMain.KStyle.getRGBColor(&HFF6600)
                    Case 1
                        deviceColor = Color.FromArgb(&HBF, &H7F, 0)
                        pcColor = KMain.KStyle.getRGBColor(&HFFA366)
                    Case 2
                        deviceColor = Color.FromArgb(&H7F, &H3F, 0)
                        pcColor = KMain.KStyle.getRGBColor(&HFFD1B3)
                End Select
            Case 8
                Select Case row
                    Case 0
                        ' Column 8 keeps red highest and lifts green and blue equally below it,
                        ' and the rows dim all three together.
                        deviceColor = Color.FromArgb(&HFF, &H9F, &H9F)
                        pcColor = KMain.KStyle.getRGBColor(&HFF6699)
                    Case 1
                        deviceColor = Color.FromArgb(&HBF, &H5F, &H5F)
                        pcColor = KMain.KStyle.getRGBColor(&HFFA3C2)
                    Case 2
                        deviceColor = Color.FromArgb(&H7F, &H3F, &H3F)
                        pcColor = KMain.KStyle.getRGBColor(&HFFD1E1)
                End Select
        End Select
        ' Repaints the swatch after every grid click, so the panel always shows the most recently
        ' chosen pcColor.
        RefreshColorResult(pcColor)
    End Sub

End Class
