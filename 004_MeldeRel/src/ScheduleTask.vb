' Holds one scheduled task (a list of weekdays, an hour and minute, a description, an enabled flag
' and a trigger reference that XML serialization skips) and turns it into strings. TimeToString
' builds a zero-padded "HH:MM" time, and SchduleDayAndTimeScriptString pairs that time with each
' day's three-letter code from GetShortDayOfTheWeekString to make one script line per day.
' ScheduleScriptString simply returns that script text. GetInstance hands out one shared instance,
' created lazily under a mutex, apart from any instances made with New.
Imports System
Imports System.Collections.Generic
Imports System.Xml.Serialization


Public Class ScheduleTask

    Public Property DaysOfTheWeek() As System.Collections.Generic.List(Of DayOfWeek)
        Get
            Return _daysOfTheWeek
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of DayOfWeek))
            _daysOfTheWeek = value
        End Set
    End Property
    ' time of day is stored in the task hour, and task minutes only.

    Public Property Description() As String
        Get
            Return _desc
        End Get
        Set(ByVal value As String)
            _desc = value
        End Set
    End Property

    Public Property TaskHour() As Integer
        Get
            Return _taskHour
        End Get
        Set(ByVal value As Integer)
            _taskHour = value
        End Set
    End Property


    Public Property Enabled() As Boolean
        Get
            Return _enabled
        End Get
        Set(ByVal value As Boolean)
            _enabled = value
        End Set
    End Property


    Public Property TaskMinutes() As Integer
        Get
            Return _taskMinutes
        End Get
        Set(ByVal value As Integer)
            _taskMinutes = value
        End Set
    End Property

    ''' <summary>
    ''' Left out of XML serialization, so the trigger is not saved or restored with the task's other
    ''' settings.
    ''' </summary>
    <XmlIgnore()> _
    Public Property ActiveMacro() As ScheduleTrigger
        Get
            Return _activMacro
        End Get
        Set(ByVal value As ScheduleTrigger)
            _activMacro = value
        End Set
    End Property
    <XmlIgnore()> _
    Private Shared _mu As New Threading.Mutex
    <XmlIgnore()> _
    Private Shared _singleton As ScheduleTask
    <XmlIgnore()> _
    Private _activMacro As ScheduleTrigger
    Private _daysOfTheWeek As System.Collections.Generic.List(Of DayOfWeek)
    Private _taskHour As Integer
    Private _taskMinutes As Integer
    ' a short description of what this task does.
    Private _desc As String
    Private _enabled As Boolean
#Region "Constructor and Single tone"
    Public Sub New()
        ' Tasks built by New, and so the shared instance, start enabled unless a setter changes
        ' it.
        _enabled = True ' by default new tasks are enabled.
    End Sub
    Public Shared Function GetInstance() As ScheduleTask
        ' The mutex makes the null check and the creation one step, so two threads calling at once
        ' cannot each build their own instance.
        _mu.WaitOne()
        Try
            If _singleton Is Nothing Then
                _singleton = New ScheduleTask
            End If
        Finally
            ' Released in Finally so a failing constructor does not leave the mutex held and block
            ' every later caller.
            _mu.ReleaseMutex()
        End Try
        Return _singleton
    End Function
#End Region
    Public Overrides Function ToString() As String
        Dim H As String = Me.TaskHour.ToString()
        Dim M As String = Me.TaskMinutes.ToString()
        If CDbl(H) < 10 Then
            H = "0" + H
        End If
        If CDbl(M) < 10 Then
            M = "0" + M
        End If

        ' nothing yet...
        Return ""
    End Function
    Public Function ScheduleScriptString() As String
        Return SchduleDayAndTimeScriptString()
    End Function
    Public Function TimeToString() As String
        Dim H As String = Me.TaskHour.ToString()
        Dim M As String = Me.TaskMinutes.ToString()
        ' Single digits get a leading zero and larger values stay as they are, so hour 9 and
        ' minute 5 give "09:05" while 14 and 30 give "14:30". The setters store values without
        ' range checks.
        If CDbl(H) < 10 Then
            H = "0" + H
        End If
        If CDbl(M) < 10 Then
            M = "0" + M
        End If
        Return H + ":" + M
    End Function

    ' Return the string value of the days of the week for
    ' kroscript command.
    Public Function DatOfTheWeekValue() As String
        Dim idx As Integer = 0
        Dim ret As String = ""
        If Me.DaysOfTheWeek IsNot Nothing AndAlso Me.DaysOfTheWeek.Count > 0 Then
            For Each day As DayOfWeek In Me.DaysOfTheWeek
                idx += 1
                If idx = 1 Then
                    ' DayOfWeek runs from Sunday = 0, so adding one gives Sunday = 1 through
                    ' Saturday = 7. The digits are joined with no separator, so Monday and
                    ' Wednesday give "24". A null or empty list gives "".
                    ret = CStr(CInt(day) + 1)
                Else
                    ret += "" + CInt(day + 1).ToString()
                End If
            Next
        End If
        Return ret
    End Function

    Public Function SchduleDayAndTimeScriptString() As String
        Dim idx As Integer = 0
        Dim ret As String = ""
        If Me.DaysOfTheWeek IsNot Nothing AndAlso Me.DaysOfTheWeek.Count > 0 Then
            For Each day As DayOfWeek In Me.DaysOfTheWeek

                idx += 1
                If idx = 1 Then
                    ' Each day adds a line such as "MON,09:05=1". Boolean.GetHashCode gives 1 for
                    ' True and 0 for False, so the number after "=" is the enabled flag. Every
                    ' line, the last one too, ends with a newline.
                    ret = GetShortDayOfTheWeekString(day) + "," + TimeToString + "=" + Me.Enabled.GetHashCode().ToString() + vbNewLine
                Else
                    ret += GetShortDayOfTheWeekString(day) + "," + TimeToString + "=" + Me.Enabled.GetHashCode().ToString() + vbNewLine
                End If
            Next
        End If
        Return ret
    End Function

    Public Function DayOfTheWeekDisplayString() As String
        Dim idx As Integer = 0
        Dim ret As String = ""
        If Me.DaysOfTheWeek IsNot Nothing AndAlso Me.DaysOfTheWeek.Count > 0 Then
            For Each day As DayOfWeek In Me.DaysOfTheWeek
                idx += 1
                If idx = 1 Then
                    ' Names are the enum's English names joined by " & ", so Monday and Friday
                    ' give "Monday & Friday".
                    ret = day.ToString()
                Else
                    ret += " & " + day.ToString()
                End If
            Next
        End If
        Return ret
    End Function
    Public Function GetShortDayOfTheWeekString(ByVal day As DayOfWeek) As String
        Select Case day
            Case DayOfWeek.Sunday
                Return "SUN"
            Case DayOfWeek.Monday
                Return "MON"
            Case DayOfWeek.Tuesday
                Return "TUE"
            Case DayOfWeek.Wednesday
                Return "WED"
            Case DayOfWeek.Thursday
                Return "THU"
            Case DayOfWeek.Friday
                Return "FRI"
            Case DayOfWeek.Saturday
                Return "SAT"
            Case Else
                Return False
        End Select
    End Function
End Class
