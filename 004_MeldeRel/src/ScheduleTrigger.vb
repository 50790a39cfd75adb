' Ties a macro to a list of ScheduleTask entries, with a ScheduleTriggerType that forces a fixed
' macro name and description for AllOn and AllOff. The ScheduleType setter and the list
' constructor both apply this mapping, so any path that sets AllOn or AllOff overwrites MacroName
' and Description. Other types leave both as they were. Duplicate goes through the copy
' constructor, which shares the schedule and action lists with the original.
Imports System.Collections.Generic
Public Class ScheduleTrigger
    Inherits BasicTrigger
    Private _macroName As String
	Private _schedules As New List(Of ScheduleTask)
    Private _scheduleType As ScheduleTriggerType = ScheduleTriggerType.Basic
	Public Property MacroName() As String
		Get
			Return _macroName
		End Get
		Set(ByVal value As String)
			_macroName = value
		End Set
	End Property

    Public Property ScheduleType() As ScheduleTriggerType
        Get
            Return _scheduleType
        End Get
        Set(ByVal value As ScheduleTriggerType)
            _scheduleType = value

            If (Me.ScheduleType = ScheduleTriggerType.AllOn) Then
                Me.MacroName = "ALL_ON"
                Me.Description = "All On"
            ElseIf (Me.ScheduleType = ScheduleTriggerType.AllOff) Then
                Me.MacroName = "ALL_OFF"
                Me.Description = "All Off"
            End If
        End Set
    End Property
 
    Sub New()
		MyBase.New()
        _type = TriggerType.Schedule
    End Sub
    Sub New(ByVal type As ScheduleTriggerType)
        MyBase.New()
        _type = TriggerType.Schedule
        Me.ScheduleType = type
    End Sub
    Sub New(ByVal other As ScheduleTrigger)
        MyBase.New(other)
        If other Is Nothing Then
            Return
        End If
        Me.Type = TriggerType.Schedule
        Me.MacroName = other.MacroName
        ' This runs after MacroName, so for AllOn or AllOff the setter's fixed name and
        ' description replace the copied ones.
        Me.ScheduleType = other.ScheduleType
        Me.Schedules = other.Schedules
    End Sub
    Public Overrides Function Duplicate() As BasicTrigger
        Return New ScheduleTrigger(Me)
    End Function
	Sub New(ByVal schedules As List(Of ScheduleTask), Optional ByVal scheduleType As ScheduleTriggerType = ScheduleTriggerType.Basic)
		Me.New()
		' These fields are set directly, skipping the ScheduleType setter, so the mapping below
		' repeats its work.
		_schedules = schedules
        _scheduleType = scheduleType

        If (scheduleType = ScheduleTriggerType.AllOn) Then
            Me.MacroName = "ALL_ON"
            Me.Description = "All On"
        ElseIf (scheduleType = ScheduleTriggerType.AllOff) Then
            Me.MacroName = "ALL_OFF"
            Me.Description = "All Off"
        End If
	End Sub
	Public Property Schedules() As List(Of ScheduleTask)
		Get
			Return _schedules
		End Get
		Set(ByVal value As List(Of ScheduleTask))
			_schedules = value
		End Set
	End Property
    ''' <summary>
    ''' With no description and 3 schedules, this gives "Schedule trigger: 3 schedule(s)". AllOn and
    ''' AllOff show the descriptions the mapping set.
    ''' </summary>
    Overrides Function ToString() As String
        If [String].IsNullOrEmpty(Description) Then
            If _schedules Is Nothing Then
                Return "Schedule trigger"
			End If
			Return "Schedule trigger: " & _schedules.Count.ToString() & " schedule(s)"
		End If
		Return Description
	End Function
End Class
