''' <summary>
''' Chooses how a keypad button starts its macro. Callers set isKMacro and buttonTrigger (Nothing
''' for a new trigger); after OK, selectedMode holds the choice.
''' </summary>
Public Class ButtonTriggerPropertiesDialog
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Load reads this to decide whether the States mode is offered, so callers must set it before
    ''' the form is shown.
    ''' </summary>
    Public isKMacro As Boolean = False
    Public buttonTrigger As ButtonTrigger = Nothing
    Public selectedMode As ButtonModes = ButtonModes.MACRO_ON_RELEASE
    ''' <summary>
    ''' Load shows these values in the numeric boxes, and OK rewrites them from the boxes. When
    ''' buttonTrigger is given, Load first replaces them with the trigger's values, so after Cancel
    ''' they hold those values.
    ''' </summary>
    Public startAfter As Integer = 0
    Public repeatEvery As Integer = 0
    Public numToggles As Integer = 1
    Public numStates As Integer = 1

    Private cmbMode As New ComboBox
    Private nudStartAfter As New NumericUpDown
    Private nudRepeatEvery As New NumericUpDown
    Private nudToggles As New NumericUpDown
    Private nudStates As New NumericUpDown
    Private WithEvents OK_Button As New Button
    Private Cancel_Button As New Button

    Public Sub New()
        Text = "Button Trigger Properties"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(280, 196)
        cmbMode.DropDownStyle = ComboBoxStyle.DropDownList
        cmbMode.SetBounds(12, 12, 256, 21)
        Dim y As Integer = 44
        ' Each pair gets a label and its box on one row, 28 pixels below the last. The rows sit at
        ' y 44, 72, 100 and 128, which keeps them clear of the buttons at 160.
        For Each pair In {Tuple.Create("Start after", nudStartAfter), Tuple.Create("Repeat every", nudRepeatEvery),
                          Tuple.Create("Toggles", nudToggles), Tuple.Create("States", nudStates)}
            Dim lbl As New Label
            lbl.SetBounds(12, y + 3, 150, 18)
            lbl.Text = pair.Item1
            pair.Item2.SetBounds(168, y, 100, 21)
            ' The minimum stays at the NumericUpDown default of 0, so the values assigned in Load
            ' must lie in 0..65535 or setting Value throws.
            pair.Item2.Maximum = 65535
            Controls.AddRange(New Control() {lbl, pair.Item2})
            y += 28
        Next
        OK_Button.SetBounds(112, 160, 75, 24)
        OK_Button.Text = "OK"
        Cancel_Button.SetBounds(193, 160, 75, 24)
        Cancel_Button.Text = "Cancel"
        ' Cancel closes the dialog through its DialogResult alone, while OK closes through its
        ' Click handler.
        Cancel_Button.DialogResult = DialogResult.Cancel
        Controls.AddRange(New Control() {cmbMode, OK_Button, Cancel_Button})
        AcceptButton = OK_Button
        CancelButton = Cancel_Button
    End Sub

    Private Sub ButtonTriggerPropertiesDialog_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        cmbMode.Items.Clear()
        cmbMode.Items.Add(New ButtonModeOption(ButtonModes.MACRO_ON_RELEASE))
        cmbMode.Items.Add(New ButtonModeOption(ButtonModes.MACRO_ON_HOLD))
        ' Not offered for KMacro devices.
        If Not isKMacro Then cmbMode.Items.Add(New ButtonModeOption(ButtonModes.MACRO_STATES))
        ' Index 0 (on release) is kept for a new trigger and for any trigger type not matched
        ' below.
        cmbMode.SelectedIndex = 0
        If buttonTrigger IsNot Nothing Then
            startAfter = buttonTrigger.StartAfter
            repeatEvery = buttonTrigger.RepeatEvery
            numToggles = buttonTrigger.ToggleTotalNumber
            numStates = buttonTrigger.StatesTotalNumber
            Select Case buttonTrigger.BtnTriggerType
                Case ButtonTriggerType.Hold
                    cmbMode.SelectedIndex = 1
                Case ButtonTriggerType.States
                    ' States sits at index 2 only when it was added. For a KMacro device the list
                    ' has two entries, so a States trigger shows as on release.
                    If cmbMode.Items.Count > 2 Then cmbMode.SelectedIndex = 2
            End Select
        End If
        nudStartAfter.Value = startAfter
        nudRepeatEvery.Value = repeatEvery
        nudToggles.Value = numToggles
        nudStates.Value = numStates
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        ' Load always sets SelectedIndex and the list is a DropDownList, so SelectedItem is a
        ' ButtonModeOption here.
        selectedMode = CType(cmbMode.SelectedItem, ButtonModeOption).Mode
        startAfter = CInt(nudStartAfter.Value)
        repeatEvery = CInt(nudRepeatEvery.Value)
        numToggles = CInt(nudToggles.Value)
        numStates = CInt(nudStates.Value)
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class
