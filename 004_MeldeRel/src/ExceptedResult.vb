''' <summary>
''' Bundles a CommandStatus with a status key and a command string, all as public fields.
''' </summary>
Public Structure ExceptedResult
	Dim _CommandStatus As CommandStatus
	Dim _statusKey As String
	Dim _commandString As String
End Structure
