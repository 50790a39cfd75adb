''' <summary>
''' Pairs a ButtonModes value with a readable label for display, and exposes the mode's underlying
''' integer through Value. The mode is set at construction and can be changed later through Mode.
''' </summary>
Public Class ButtonModeOption
	Private _mode As ButtonModes

	Public Property Mode() As ButtonModes
           Get
               Return _mode
           End Get
           Set(ByVal value As ButtonModes)
               _mode = value
           End Set
	End Property

	Public ReadOnly Property Value() As Integer
		Get
			' The integer comes straight from the enum, so it matches whatever number ButtonModes
			' assigns to each member.
			Return CInt(_mode)
		End Get
	End Property

	Public Sub New(ByVal mode As ButtonModes)
		Me.Mode = mode
	End Sub

	Public Overrides Function ToString() As String
		' Any mode not matched below produces an empty label rather than an error.
		Dim retVal As String = String.Empty

           If _mode = MeldeRel.ButtonModes.MACRO_ON_RELEASE Then
               retVal = "Activate on Release (default)"
           ElseIf _mode = MeldeRel.ButtonModes.MACRO_ON_HOLD Then
               retVal = "Activate while Pressed"
           ElseIf _mode = MeldeRel.ButtonModes.MACRO_ON_PRESS Then
               retVal = "Activate on Press"
           ElseIf _mode = MeldeRel.ButtonModes.MACRO_TOGGLE_STATES Then
               retVal = "Toggle 1-2-3-4"
           ElseIf _mode = MeldeRel.ButtonModes.MACRO_TOGGLE_PRESS_RELEASE Then
               retVal = "Toggle Press-Release"
           ElseIf _mode = MeldeRel.ButtonModes.MACRO_STATES Then
               retVal = "States"
           End If
		Return retVal
	End Function
End Class
