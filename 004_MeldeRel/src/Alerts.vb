''' <summary>
''' Pairs an AlertsSevirity level with a string value; fields declared with Dim in a Structure are
''' public.
''' </summary>
Public Structure Alerts
	Dim _sevirity As AlertsSevirity
	Dim _value As String
End Structure
