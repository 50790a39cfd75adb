''' <summary>
''' A modal dialog for choosing a keypad button's backlight colour and light behaviour, which
''' reports the choice through its public fields. The caller sets pcColor and lightAction before
''' showing it, and Load copies them into the colour panel and radio buttons. Radio clicks rewrite
''' lightAction, and colour buttons rewrite deviceColor and pcColor. Enter and Escape act as OK and
''' Cancel, so the caller reads the fields after checking DialogResult.
''' </summary>
Public Class KMacroKeypadColorDialog
    Public pcColor As Color
    ''' <summary>
    ''' A code from 1 to 6 that follows the colour button's table column plus one, so the default of
    ''' 1 matches the first (red) column.
    ''' </summary>
    Public deviceColor As Integer = 1
    Public lightAction As ActionParts.ButtonLightAction = ActionParts.ButtonLightAction.NoChange
    Public rgbtype As ControlDevice.DeviceRGBType = ControlDevice.DeviceRGBType.FullRGB

    ''' <summary>
    ''' Intercepts Return and Escape before the focused child control sees them, so Enter confirms
    ''' even while a radio or colour button has focus. Returning True marks the key as handled, and
    ''' every other key goes to the base form.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, _
                                   ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = (Keys.Return) Then
            ButtonOK_Click(Nothing, Nothing)
            Return True
        ElseIf keyData = (Keys.Escape) Then
            cancelBtn_Click(Nothing, Nothing)
            Return True
        End If

        ' Call the base class  
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cancelBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cancelBtn.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Puts the form's top-left corner at the mouse pointer in screen coordinates, then shows the
    ''' preset fields, so they must be set before the dialog is shown.
    ''' </summary>
    Private Sub KeypadColorDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Location = Cursor.Position
        RefreshColorResult(pcColor)
        RefreshLightAction(lightAction)
    End Sub

    ''' <summary>
    ''' Checking a radio fires its CheckedChanged handler, which writes the same value back to
    ''' lightAction. Any action not listed here leaves the radios unchanged.
    ''' </summary>
    Public Sub RefreshLightAction(action As ActionParts.ButtonLightAction)
        Select Case action
            Case ActionParts.ButtonLightAction.NoChange
                RadioButton1.Checked = True
            Case ActionParts.ButtonLightAction.On_
                RadioButton2.Checked = True
            Case ActionParts.ButtonLightAction.Off
                RadioButton3.Checked = True
            Case ActionParts.ButtonLightAction.SlowBlink
                RadioButton4.Checked = True
        End Select
    End Sub

    Public Sub RefreshColorResult(blc As Color)
        Me.pnlColor.BackColor = blc
    End Sub

    ''' <summary>
    ''' Returns Nothing unless the panel's Tag holds a BacklightColor.
    ''' </summary>
    Public Function GetColorResult() As BacklightColor
        If Me.pnlColor.Tag IsNot Nothing AndAlso TypeOf Me.pnlColor.Tag Is BacklightColor Then
            Return CType(Me.pnlColor.Tag, BacklightColor)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Switching radios raises this event on both the button losing its check and the one gaining
    ''' it. The Checked guard lets only the newly checked button set lightAction, and matching is by
    ''' control Name.
    ''' </summary>
    Private Sub RadioButton2_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged, RadioButton2.CheckedChanged, RadioButton3.CheckedChanged, RadioButton4.CheckedChanged
        Dim rd As RadioButton = CType(sender, RadioButton)
        Select Case rd.Name
            Case "RadioButton1"
                If rd.Checked Then
                    lightAction = ActionParts.ButtonLightAction.NoChange
                End If

            Case "RadioButton2"
                If rd.Checked Then
                    lightAction = ActionParts.ButtonLightAction.On_
                End If

            Case "RadioButton3"
                If rd.Checked Then
                    lightAction = ActionParts.ButtonLightAction.Off
                End If


            Case "RadioButton4"
                If rd.Checked Then
                    lightAction = ActionParts.ButtonLightAction.SlowBlink
                End If
        End Select
    End Sub

    ''' <summary>
    ''' The colour comes from the button's table column, and the row is not used. For example, a
    ''' button in column 2 gives deviceColor 3 and Color.Blue. A column outside 0–5 keeps the
    ''' previous values.
    ''' </summary>
    Private Sub KButton4_Click(sender As Object, e As EventArgs) Handles KButtonYellow.Click, KButtonMagenta.Click, KButtonBlue.Click, KButtonRed.Click, KButtonGreen.Click, KButtonCyan.Click
        Dim btn As KMain.KControls.KButton = CType(sender, KMain.KControls.KButton)
        Dim colomn As Integer = TableTriggersButtons.GetColumn(btn)
        Dim row As Integer = TableTriggersButtons.GetRow(btn)


        Select Case colomn
            Case 0
                deviceColor = 1
                pcColor = Color.Red
            Case 1
                deviceColor = 2
                pcColor = Color.Green
            Case 2
                deviceColor = 3
                pcColor = Color.Blue
            Case 3
                deviceColor = 4
                pcColor = Color.Yellow
            Case 4
                deviceColor = 5
                pcColor = Color.Magenta
            Case 5
                deviceColor = 6
                pcColor = Color.Cyan
        End Select
        RefreshColorResult(pcColor)
    End Sub


End Class
