Public Class TriggerList
    ''' <summary>
    ''' Ordered trigger store; the first-match lookups below return the earliest matching entry, so
    ''' list order decides which trigger wins when several qualify.
    ''' </summary>
    Dim _triggers As New List(Of BasicTrigger)
    ''' <summary>
    ''' Per-instance flag so the reminder in Add is shown only on the first Add call for this list;
    ''' Clear and the Triggers setter do not reset it.
    ''' </summary>
    Dim _firstTrigger As Boolean = True
    ''' <summary>
    ''' Seeds the default triggers in this order: startup, then the AllOff and AllOn schedules when
    ''' withschedule is True, then inactivity. Entries are appended to _triggers directly rather
    ''' than through Add, so seeding never shows the reminder dialog.
    ''' </summary>
    Public Sub InitTriggers(ByVal withschedule As Boolean)
        ' Seeding happens only on an empty list, so a second call, or a call on a loaded list,
        ' adds no duplicate defaults.
        If _triggers.Count > 0 Then Exit Sub

        _triggers.Add(New StartupTrigger)
        If withschedule Then
            _triggers.Add(New ScheduleTrigger(ScheduleTriggerType.AllOff))
            _triggers.Add(New ScheduleTrigger(ScheduleTriggerType.AllOn))
        End If
        _triggers.Add(New InactivityTrigger)
    End Sub
    ''' <summary>
    ''' The getter returns the live list, so callers that add to it (as GetQueryTriggersPerQuery
    ''' does on its scratch list) bypass Add and its dialog. The setter swaps in the caller's list
    ''' as is.
    ''' </summary>
    Public Property Triggers() As List(Of BasicTrigger)
        Get
            Return _triggers
        End Get
        Set(ByVal value As List(Of BasicTrigger))
            _triggers = value
        End Set
    End Property
    ''' <summary>
    ''' Appends to the end of the list. The very first call on this instance shows a modal reminder
    ''' before appending, and later calls append silently.
    ''' </summary>
    Public Sub Add(ByVal trigger As BasicTrigger)
        If _firstTrigger Then
            _firstTrigger = False
            KMain.MessageDialog.ShowDialog("Please make sure the configuration tree is finalized prior to setting triggers.", False)
        End If
        _triggers.Add(trigger)
    End Sub
    ''' <summary>
    ''' Both indices are taken before either removal, then triggerMoving is reinserted at
    ''' triggerMoved's old index and triggerMoved at triggerMoving's old index. Example: [A,B,C]
    ''' with moving B (index 1) and moved A (index 0) gives [C] after the removals, then [B,C], then
    ''' [B,A,C].
    ''' </summary>
    Public Sub Switch(ByVal triggerMoving As BasicTrigger, ByVal triggerMoved As BasicTrigger)
        Dim ind2 As Integer = _triggers.IndexOf(triggerMoved)
        Dim ind1 As Integer = _triggers.IndexOf(triggerMoving)
        _triggers.Remove(triggerMoved)
        _triggers.Remove(triggerMoving)
        _triggers.Insert(ind2, triggerMoving)
        _triggers.Insert(ind1, triggerMoved)
    End Sub
    ''' <summary>
    ''' Inserts at a caller-chosen position without the first-add reminder that Add shows.
    ''' </summary>
    Public Sub Insert(ByVal index As Integer, ByVal trigger As BasicTrigger)
        _triggers.Insert(index, trigger)
    End Sub
    Public Sub Remove(ByVal trigger As BasicTrigger)
        _triggers.Remove(trigger)
    End Sub
    Public Sub Clear()
        _triggers.Clear()
    End Sub
    ''' <summary>
    ''' Appends to triggerList one copy of the first query trigger for each distinct (port address,
    ''' query name) pair, keeping list order. A scratch TriggerList records the pairs already taken.
    ''' Returns True when at least one copy was added. triggerList is appended to, not cleared.
    ''' </summary>
    Public Function GetQueryTriggersPerQuery(ByRef triggerList As List(Of QueryTrigger)) As Boolean
        Dim flag As Boolean = False
        Dim tmptriggers As New TriggerList
        For Each trigger As BasicTrigger In _triggers
            If trigger.Type = TriggerType.Query Then
                Dim qy As QueryTrigger = trigger
                Dim tmpList As New List(Of QueryTrigger)
                ' A pair already present in the scratch list means an earlier trigger for the same
                ' query was kept, so this one is skipped. Example: Q1(port 1,"temp"), Q2(port
                ' 1,"temp"), Q3(port 2,"temp") yields copies of Q1 and Q3.
                If Not tmptriggers.GetQueryTriggersByPortAndName(qy.PortAction.PortAddress, qy.PortAction.QueryName, tmpList) Then
                    triggerList.Add(trigger.Duplicate)
                    ' Goes through the Triggers property rather than Add, so filling the scratch
                    ' list never raises the reminder dialog.
                    tmptriggers.Triggers.Add(trigger.Duplicate)
                    flag = True
                End If
            End If
        Next
        Return flag
    End Function
    ''' <summary>
    ''' Appends Duplicate copies of every trigger of the given type, so callers can edit the results
    ''' without touching the stored triggers. Returns True if any matched.
    ''' </summary>
    Public Function GetTriggersByType(ByVal type As TriggerType, ByRef triggerList As List(Of BasicTrigger)) As Boolean
        Dim flag As Boolean = False
        For Each trigger As BasicTrigger In _triggers
            If trigger.Type = type Then
                triggerList.Add(trigger.Duplicate)
                flag = True
            End If
        Next
        Return flag
    End Function
    ''' <summary>
    ''' Unlike GetTriggersByType, this appends the stored instances themselves, so changes made
    ''' through triggerList affect this list.
    ''' </summary>
    Public Sub GetScheduledTriggers(ByRef triggerList As List(Of ScheduleTrigger))
        For Each trigger As BasicTrigger In _triggers
            If trigger.Type = TriggerType.Schedule Then
                triggerList.Add(trigger)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Collects copies of button triggers in the States mode, built with ButtonTrigger's copy
    ''' constructor, which carries only the button-specific properties. Returns True if any were
    ''' found.
    ''' </summary>
    Public Function GetStateTriggers(ByRef triggerList As List(Of ButtonTrigger)) As Boolean
        Dim ret As Boolean = False
        For Each trigger As BasicTrigger In _triggers
            If trigger.Type = TriggerType.Button Then
                Dim btntrigger As ButtonTrigger = trigger
                If btntrigger.BtnTriggerType = ButtonTriggerType.States Then
                    triggerList.Add(New ButtonTrigger(btntrigger))
                    ret = True
                End If
            End If
        Next
        Return ret
    End Function
    ''' <summary>
    ''' Gathers distinct table names from table actions and from port actions that name a command
    ''' table. The result is True whenever such an action exists, even if its name was already in
    ''' nameList.
    ''' </summary>
    Public Function GetTableActionNames(ByRef nameList As List(Of String)) As Boolean
        Dim flag As Boolean = False
        For Each trigger As BasicTrigger In _triggers
            For Each action As BasicAction In trigger.ActionList
                If action.Type = ActionType.Table Then
                    flag = True
                    Dim act As TableAction = action
                    If Not nameList.Contains(act.DriversTableName) Then nameList.Add(act.DriversTableName)
                ElseIf action.Type = ActionType.Port Then
                    Dim pAct As PortAction = action
                    If Not String.IsNullOrEmpty(pAct.CommandTableName) Then
                        flag = True
                        If Not nameList.Contains(pAct.CommandTableName) Then nameList.Add(pAct.CommandTableName)
                    End If
                End If
            Next
        Next
        Return flag
    End Function
    ''' <summary>
    ''' Dedupes per query through GetQueryTriggersPerQuery first, then keeps only the copies whose
    ''' port matches, so each query on the port appears once.
    ''' </summary>
    Public Sub GetQueryTriggersByPortPerQuery(ByVal port As PortsInfo.PortAddress, ByRef triggerList As List(Of QueryTrigger))
        Dim lst As New List(Of QueryTrigger)
        If GetQueryTriggersPerQuery(lst) Then
            For Each qy As QueryTrigger In lst
                If qy.PortAction.PortAddress.Equals(port) Then triggerList.Add(qy)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Matching relies on PortAction.Equals, so what counts as the same port action is decided
    ''' there. The search stops at the first hit.
    ''' </summary>
    Public Function HasMonitorEventTriggerByPortAction(ByVal portact As PortAction) As Boolean
        For Each trigger As BasicTrigger In _triggers
            If trigger.Type = TriggerType.MonitorEvents Then
                Dim mon As MonitorEventsTrigger = trigger
                If mon.PortAction.Equals(portact) Then Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Appends the stored monitor-event triggers (not copies) whose port action targets the given
    ''' port.
    ''' </summary>
    Public Sub GetMonitorEventsTriggersByPort(ByVal port As PortsInfo.PortAddress, ByRef triggerList As List(Of MonitorEventsTrigger))
        For Each trigger As BasicTrigger In _triggers
            If trigger.Type = TriggerType.MonitorEvents Then
                Dim mon As MonitorEventsTrigger = trigger
                If mon.PortAction.PortAddress.Equals(port) Then triggerList.Add(trigger)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Appends the stored query triggers matching both port and query name. Because And does not
    ''' short-circuit, both comparisons run for every query trigger.
    ''' </summary>
    Public Function GetQueryTriggersByPortAndName(ByVal port As PortsInfo.PortAddress, ByVal queryname As String, ByRef triggerList As List(Of QueryTrigger)) As Boolean
        Dim ret As Boolean = False
        For Each trigger As BasicTrigger In _triggers
            If trigger.Type = TriggerType.Query Then
                Dim query As QueryTrigger = trigger
                If query.PortAction.PortAddress.Equals(port) And query.PortAction.QueryName.Equals(queryname) Then
                    triggerList.Add(trigger)
                    ret = True
                End If
            End If
        Next
        Return ret
    End Function
    ''' <summary>
    ''' Appends the stored ADIO triggers on the given port, whatever their mode.
    ''' </summary>
    Public Sub GetADIOTriggersByPort(ByVal port As PortsInfo.PortAddress, ByRef triggerList As List(Of ADIOTrigger))
        For Each trigger As BasicTrigger In _triggers
            If trigger.Type = TriggerType.ADIO Then
                Dim adiotrig As ADIOTrigger = trigger
                If adiotrig.Port.PortAddress.Equals(port) Then triggerList.Add(trigger)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Only IR-input button triggers of the given device match. Other button modes for the same
    ''' device are left out.
    ''' </summary>
    Public Sub GetButtonTriggersByIRIN(ByVal slaveid As Integer, ByRef triggerList As List(Of ButtonTrigger))
        For Each trigger As BasicTrigger In _triggers
            If trigger.Type = TriggerType.Button Then
                Dim buttTrigger As ButtonTrigger = trigger
                If buttTrigger.BtnTriggerType = ButtonTriggerType.IRIn And buttTrigger.DeviceID = slaveid Then
                    triggerList.Add(trigger)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Proposes the next free basic schedule name by taking the text after the first underscore as
    ''' a number and adding one to the largest. Example: CUSTOM_2 and CUSTOM_5 give CUSTOM_6, and
    ''' with no basic schedules it gives CUSTOM_1.
    ''' </summary>
    Public Function GetAvailableScheduleTriggerName() As String
        Dim maxcounter As Integer = 0
        For Each trigger As BasicTrigger In _triggers
            If trigger.Type = TriggerType.Schedule Then
                Dim sc As ScheduleTrigger = trigger
                If sc.ScheduleType = ScheduleTriggerType.Basic Then
                    Dim counter As String = sc.MacroName.Substring(sc.MacroName.IndexOf("_") + 1)
                    ' The String-to-Integer comparison converts the suffix to a number, so a
                    ' suffix that is not numeric makes the conversion throw.
                    If counter > maxcounter Then maxcounter = counter
                End If
            End If
        Next
        maxcounter += 1
        Return ("CUSTOM_" & maxcounter)
    End Function
    ''' <summary>
    ''' Same numbering scheme over timer triggers. Example: TIMER_1 and TIMER_3 give TIMER_4.
    ''' </summary>
    Public Function GetAvailableTimerTriggerName() As String
        Dim maxcounter As Integer = 0
        For Each trigger As BasicTrigger In _triggers
            If trigger.Type = TriggerType.Timer Then
                Dim sc As TimerTrigger = trigger
                Dim counter As String = sc.MacroName.Substring(sc.MacroName.IndexOf("_") + 1)
                If counter > maxcounter Then maxcounter = counter
            End If
        Next
        maxcounter += 1
        Return ("TIMER_" & maxcounter)
    End Function
    Public Function GetAvailableActionGroupTriggerName() As String
        Dim maxcounter As Integer = 0
        For Each trigger As BasicTrigger In _triggers
            If trigger.Type = TriggerType.ActionGroup Then
                Dim sc As ActionGroupTrigger = trigger
                ' LastIndexOf is needed because the prefix itself holds underscores. For
                ' ACTION_GROUP_7 it yields 7, while the first underscore would leave GROUP_7,
                ' which does not convert to a number.
                Dim counter As String = sc.MacroName.Substring(sc.MacroName.LastIndexOf("_") + 1)
                If counter > maxcounter Then maxcounter = counter
            End If
        Next
        maxcounter += 1
        Return ("ACTION_GROUP_" & maxcounter)
    End Function
    ''' <summary>
    ''' Returns the first startup trigger, or Nothing when the list has none (for instance before
    ''' InitTriggers has run).
    ''' </summary>
    Public Function GetStartupTrigger() As StartupTrigger
        For Each trigger As BasicTrigger In _triggers
            If trigger.Type = TriggerType.Startup Then
                Return trigger
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Returns the first schedule trigger in AllOn mode, or Nothing if there is none.
    ''' </summary>
    Public Function GetIsAllOnTrigger() As ScheduleTrigger
        For Each trigger As BasicTrigger In _triggers
            If trigger.Type = TriggerType.Schedule Then
                Dim sc As ScheduleTrigger = trigger
                If sc.ScheduleType = ScheduleTriggerType.AllOn Then
                    Return trigger
                End If
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Returns the first schedule trigger in AllOff mode, or Nothing if there is none.
    ''' </summary>
    Public Function GetIsAllOffTrigger() As ScheduleTrigger
        For Each trigger As BasicTrigger In _triggers
            If trigger.Type = TriggerType.Schedule Then
                Dim sc As ScheduleTrigger = trigger
                If sc.ScheduleType = ScheduleTriggerType.AllOff Then
                    Return trigger

                End If
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Looks action groups up by MacroName, the value that GetAvailableActionGroupTriggerName
    ''' generates.
    ''' </summary>
    Public Function GetActionGroupTriggerByName(ByVal name As String) As ActionGroupTrigger
        For Each trigger As BasicTrigger In _triggers
            If trigger.Type = TriggerType.ActionGroup Then
                Dim tm As ActionGroupTrigger = trigger
                If tm.MacroName = name Then
                    Return trigger

                End If
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Schedules are matched on Description here, not MacroName, so a name produced by
    ''' GetAvailableScheduleTriggerName is not what this compares against.
    ''' </summary>
    Public Function GetScheduleTriggerByName(ByVal name As String) As ScheduleTrigger
        For Each trigger As BasicTrigger In _triggers
            If trigger.Type = TriggerType.Schedule Then
                Dim tm As ScheduleTrigger = trigger
                If tm.Description = name Then
                    Return trigger

                End If
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' True if any button trigger (of any mode) or knob trigger belongs to the device. Buttons are
    ''' matched on DeviceID and knobs on SlaveID.
    ''' </summary>
    Public Function DeviceHasKeypadTriggers(ByVal slaveid As Integer) As Boolean
        For Each trigger As BasicTrigger In _triggers
            If trigger.Type = TriggerType.Button Then
                Dim bt As ButtonTrigger = trigger
                If bt.DeviceID = slaveid Then
                    Return True
                End If
            ElseIf trigger.Type = TriggerType.Knob Then
                Dim kb As KnobTrigger = trigger
                If kb.SlaveID = slaveid Then
                    Return True

                End If
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Removes every button and knob trigger of the device, using the same matching as
    ''' DeviceHasKeypadTriggers.
    ''' </summary>
    Public Sub DeleteDeviceKeypadTriggers(ByVal slaveid As Integer)
        Dim cnt As Integer = _triggers.Count - 1
        ' Walks from the last index down, so removing the current item shifts only entries already
        ' visited and every index read stays in range.
        For i As Integer = 0 To cnt
            Dim trigger As BasicTrigger = _triggers.Item(cnt - i)
            If trigger.Type = TriggerType.Button Then
                Dim bt As ButtonTrigger = trigger
                If bt.DeviceID = slaveid Then
                    _triggers.Remove(trigger)
                End If
            ElseIf trigger.Type = TriggerType.Knob Then
                Dim kb As KnobTrigger = trigger
                If kb.SlaveID = slaveid Then
                    _triggers.Remove(trigger)

                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the first button trigger with this button and device id. When isIR is True it must
    ''' also be an IR-input trigger. numToggle takes no part in the match.
    ''' </summary>
    Public Function GetButtonTrigger(ByVal btnid As Integer, ByVal slaveid As Integer, ByVal isIR As Boolean, Optional ByVal numToggle As Integer = 1) As ButtonTrigger
        For Each trigger As BasicTrigger In _triggers
            If trigger.Type = TriggerType.Button Then
                Dim bt As ButtonTrigger = trigger
                ' And binds tighter than Or, so this reads (isIR And type = IRIn) Or Not isIR.
                ' With isIR False, any mode matches, IR-input included.
                If bt.ButtonID = btnid And bt.DeviceID = slaveid And (isIR And bt.BtnTriggerType = ButtonTriggerType.IRIn Or Not isIR) Then
                    Return trigger
                End If
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' A knob's up and down turns are separate triggers, so direction is part of the key along with
    ''' knob and device.
    ''' </summary>
    Public Function GetKnobTrigger(ByVal knobid As Integer, ByVal slaveid As Integer, ByVal turnup As Boolean) As KnobTrigger
        For Each trigger As BasicTrigger In _triggers
            If trigger.Type = TriggerType.Knob Then
                Dim bt As KnobTrigger = trigger
                If bt.KnobID = knobid And bt.SlaveID = slaveid And bt.TurnUp = turnup Then
                    Return trigger
                End If
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Returns False when the candidate's analog thresholds overlap those of an analog trigger
    ''' already on the same port, and True otherwise. The digital check is made on the stored
    ''' trigger's port.
    ''' </summary>
    Public Function ChecktADIOAnalogTrigger(ByVal adio As ADIOTrigger) As Boolean
        For Each trigger As BasicTrigger In _triggers
            If trigger.Type = TriggerType.ADIO Then
                Dim ad As ADIOTrigger = trigger
                If Not ad.Port.Properties.Isdigital AndAlso ad.Port.PortAddress.Equals(adio.Port.PortAddress) Then
                    If adio.AdioMode <> ADIOMode.Higher_Than And ad.AdioMode <> ADIOMode.Higher_Than Then
                        ' Lower thresholds are compared unless either trigger is Higher_Than.
                        ' Example: stored 10..20 and candidate 15..30 give 15 >= 10 And 15 <= 20,
                        ' so the result is False.
                        If adio.LowerThreshold >= ad.LowerThreshold And adio.LowerThreshold <= ad.UpperThreshold Or ad.LowerThreshold >= adio.LowerThreshold And ad.LowerThreshold <= adio.UpperThreshold Then Return False
                    End If
                    If adio.AdioMode <> ADIOMode.Lower_Than And ad.AdioMode <> ADIOMode.Lower_Than Then
                        ' Upper thresholds are compared unless either trigger is Lower_Than. Each
                        ' condition tests whether either range's bound falls inside the other
                        ' range.
                        If adio.UpperThreshold <= ad.UpperThreshold And adio.UpperThreshold >= ad.LowerThreshold Or ad.UpperThreshold <= adio.UpperThreshold And ad.UpperThreshold >= adio.LowerThreshold Then Return False
                    End If
                End If
            End If
        Next
        Return True
    End Function
    ''' <summary>
    ''' Returns the first ADIO trigger on the port in the given mode, or Nothing if there is none.
    ''' </summary>
    Public Function GetADIOTrigger(ByVal portaddress As PortsInfo.PortAddress, ByVal mode As ADIOMode) As ADIOTrigger
        For Each trigger As BasicTrigger In _triggers
            If trigger.Type = TriggerType.ADIO Then
                Dim ad As ADIOTrigger = trigger
                If ad.Port.PortAddress.Equals(portaddress) And ad.AdioMode = mode Then
                    Return trigger

                End If
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Drops all ADIO triggers on the port, walking backwards for the same index reason as
    ''' DeleteDeviceKeypadTriggers.
    ''' </summary>
    Public Sub DeleteADIOTriggers(ByVal portaddress As PortsInfo.PortAddress)
        Dim cnt As Integer = _triggers.Count - 1
        For i As Integer = 0 To cnt
            Dim trigger As BasicTrigger = _triggers.Item(cnt - i)
            If trigger.Type = TriggerType.ADIO Then
                Dim ad As ADIOTrigger = trigger
                If ad.Port.PortAddress.Equals(portaddress) Then
                    _triggers.Remove(trigger)
                End If
            End If
        Next
    End Sub
End Class

''' <summary>
''' Trigger fired by a keypad button. The id of the owning device is kept in _knetID and exposed as
''' DeviceID, which is what TriggerList matches buttons on.
''' </summary>
Public Class ButtonTrigger
    Inherits BasicTrigger
    Private _buttonID As Integer
    Private _buttonName As String
    ''' <summary>
    ''' Device id starts at 1, not 0, when no constructor sets it.
    ''' </summary>
    Private _knetID As Integer = 1
    Private _deviceName As String
    Private _button_trigger_type As ButtonTriggerType
    Private _toggleTotalNumber As Integer = 1
    Private _statesTotalNumber As Integer = 1
    Private _startAfter As Integer = 0
    Private _repeatEvery As Integer = 0
    Public Sub New()
        _type = TriggerType.Button
    End Sub
    ''' <summary>
    ''' Copies the button-specific properties only; the base constructor is called without other.
    ''' </summary>
    Public Sub New(ByVal other As ButtonTrigger)
        _type = TriggerType.Button
        Me.ButtonID = other.ButtonID
        Me.ButtonName = other.ButtonName
        Me.DeviceID = other.DeviceID
        Me.DeviceName = other.DeviceName
        Me.BtnTriggerType = other.BtnTriggerType
        Me.ToggleTotalNumber = other.ToggleTotalNumber
        Me.StatesTotalNumber = other.StatesTotalNumber
        Me.StartAfter = other.StartAfter
        Me.RepeatEvery = other.RepeatEvery
    End Sub
    ''' <summary>
    ''' Properties not passed in keep their field defaults: ToggleTotalNumber and StatesTotalNumber
    ''' are 1, and StartAfter and RepeatEvery are 0.
    ''' </summary>
    Public Sub New(ByVal btnid As Integer, ByVal btnname As String, ByVal slaveid As Integer, ByVal slavename As String, ByVal _triggerType As ButtonTriggerType)
        _buttonID = btnid
        _buttonName = btnname
        _knetID = slaveid
        _deviceName = slavename
        _type = TriggerType.Button
        _button_trigger_type = _triggerType
    End Sub
    Public Property StartAfter() As Integer
        Get
            Return _startAfter
        End Get
        Set(ByVal value As Integer)
            _startAfter = value
        End Set
    End Property
    Public Property RepeatEvery() As Integer
        Get
            Return _repeatEvery
        End Get
        Set(ByVal value As Integer)
            _repeatEvery = value
        End Set
    End Property
    Public Property ToggleTotalNumber() As Integer
        Get
            Return _toggleTotalNumber
        End Get
        Set(ByVal value As Integer)
            _toggleTotalNumber = value
        End Set
    End Property
    Public Property StatesTotalNumber() As Integer
        Get
            Return _statesTotalNumber
        End Get
        Set(ByVal value As Integer)
            _statesTotalNumber = value
        End Set
    End Property
    Public Property ButtonID() As Integer
        Get
            Return _buttonID
        End Get
        Set(ByVal value As Integer)
            _buttonID = value
        End Set
    End Property
    Public Property DeviceID() As Integer
        Get
            Return _knetID
        End Get
        Set(ByVal value As Integer)
            _knetID = value
        End Set
    End Property
    Public Property ButtonName() As String
        Get
            Return _buttonName
        End Get
        Set(ByVal value As String)
            _buttonName = value
        End Set
    End Property
    Public Property DeviceName() As String
        Get
            Return _deviceName
        End Get
        Set(ByVal value As String)
            _deviceName = value
        End Set
    End Property
    Public Property BtnTriggerType() As ButtonTriggerType
        Get
            Return _button_trigger_type
        End Get
        Set(ByVal value As ButtonTriggerType)
            _button_trigger_type = value
        End Set
    End Property
    ''' <summary>
    ''' The label starts as Click, becomes Toggle when ToggleTotalNumber exceeds 1, and Hold or
    ''' States then override either. Example: ToggleTotalNumber 3 with mode Hold gives "Button Up -
    ''' Hold(Kitchen: 4)".
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim n As String = "Click"
        If ToggleTotalNumber > 1 Then
            n = "Toggle"
        End If
        If _button_trigger_type = ButtonTriggerType.Hold Then n = "Hold"
        If _button_trigger_type = ButtonTriggerType.States Then n = "States"
        Return ("Button " & _buttonName & " - " & n & "(" & DeviceName & ": " & _knetID & ")")
    End Function
End Class
''' <summary>
''' Trigger fired by turning a keypad knob. One instance covers a single direction, so each physical
''' knob needs an up and a down trigger.
''' </summary>
Public Class KnobTrigger
    Inherits BasicTrigger
    Private _knobID As Integer
    Private _slaveID As Integer
    Private _deviceName As String
    ''' <summary>
    ''' Defaults to the turn-up direction when built with the parameterless constructor.
    ''' </summary>
    Private _turnUP As Boolean = True

    Public Sub New()
        _type = TriggerType.Knob
    End Sub
    Public Sub New(ByVal btnid As Integer, ByVal slaveid As Integer, ByVal slavename As String, ByVal turnup As Boolean)
        _knobID = btnid
        _slaveID = slaveid
        _deviceName = slavename
        _turnUP = turnup
        _type = TriggerType.Knob
    End Sub
    Public Property KnobID() As Integer
        Get
            Return _knobID
        End Get
        Set(ByVal value As Integer)
            _knobID = value
        End Set
    End Property
    Public Property SlaveID() As Integer
        Get
            Return _slaveID
        End Get
        Set(ByVal value As Integer)
            _slaveID = value
        End Set
    End Property
    Public Property DeviceName() As String
        Get
            Return _deviceName
        End Get
        Set(ByVal value As String)
            _deviceName = value
        End Set
    End Property
    Public Property TurnUp() As Boolean
        Get
            Return _turnUP
        End Get
        Set(ByVal value As Boolean)
            _turnUP = value
        End Set
    End Property
    ''' <summary>
    ''' Example: knob 2 turned down on device 5 named Pad gives "Knob 2 turn down(Pad: 5)".
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim tm As String = IIf(_turnUP, "turn up", "turn down")
        Return ("Knob " & _knobID & " " & tm & "(" & DeviceName & ": " & _slaveID & ")")

    End Function

End Class
''' <summary>
''' Trigger tied to a port action; TriggerList finds these by port address or by PortAction.Equals.
''' </summary>
Public Class MonitorEventsTrigger
    Inherits BasicTrigger
    Private _portAction As PortAction = Nothing
    Public Sub New()
        _type = TriggerType.MonitorEvents
    End Sub
    ''' <summary>
    ''' Stores the given port action reference as is.
    ''' </summary>
    Public Sub New(ByVal portAction As PortAction)
        _portAction = portAction
        _type = TriggerType.MonitorEvents
    End Sub
    Public Property PortAction() As PortAction
        Get
            Return _portAction
        End Get
        Set(ByVal value As PortAction)
            _portAction = value
        End Set
    End Property

    Public Overrides Function ToString() As String
        Return Description
    End Function
End Class
''' <summary>
''' Trigger tied to a named query on a port. TriggerList groups these by the port address and
''' QueryName of PortAction.
''' </summary>
Public Class QueryTrigger
    Inherits BasicTrigger
    Private _resultId As Integer = 0
    Private _isCommErr As Boolean = False
    Private _isNoMatch As Boolean = False
    Private _hasNoMatch As Boolean = False
    Private _hasCommErr As Boolean = False
    Private _isText As Boolean = False
    ''' <summary>
    ''' Default polling settings used when none are set: Frequency 60, NumRetries 5, WaitPeriod 5.
    ''' </summary>
    Private _frequency As Integer = 60
    Private _retries As Integer = 5
    Private _waitPeriod As Integer = 5
    Private _portAction As PortAction = Nothing

    Public Sub New()
        _type = TriggerType.Query
    End Sub
    Public Sub New(ByVal other As QueryTrigger)
        ' The base constructor receives other before the Nothing check, so base state is handled
        ' there first.
        MyBase.New(other)
        ' With Nothing, only the base constructor has run and every field here keeps its declared
        ' default.
        If other Is Nothing Then Exit Sub
        _type = TriggerType.Query
        ' Takes other.PortAction.Duplicate rather than the same reference.
        _portAction = other.PortAction.Duplicate
        _resultId = other.ResultID
        _isNoMatch = other.IsNoMatch
        _hasNoMatch = other.HasNoMatch
        _isCommErr = other.IsCommErr
        _hasCommErr = other.HasCommErr
        _frequency = other.Frequency
        _retries = other.NumRetries
        _waitPeriod = other.WaitPeriod
        _isText = other.IsTextQuery
    End Sub

    ''' <summary>
    ''' Used by TriggerList's copy-returning lookups; it goes through the copy constructor above.
    ''' </summary>
    Public Overrides Function Duplicate() As BasicTrigger
        Return New QueryTrigger(Me)
    End Function

    ''' <summary>
    ''' Stores the given port action reference and leaves the polling settings at their defaults.
    ''' </summary>
    Public Sub New(ByVal portAction As PortAction)
        _portAction = portAction
        _type = TriggerType.Query
    End Sub
    Public Property IsTextQuery() As Boolean
        Get
            Return _isText
        End Get
        Set(ByVal value As Boolean)
            _isText = value
        End Set
    End Property
    Public Property IsNoMatch() As Boolean
        Get
            Return _isNoMatch
        End Get
        Set(ByVal value As Boolean)
            _isNoMatch = value
        End Set
    End Property
    Public Property HasNoMatch() As Boolean
        Get
            Return _hasNoMatch
        End Get
        Set(ByVal value As Boolean)
            _hasNoMatch = value
        End Set
    End Property
    Public Property IsCommErr() As Boolean
        Get
            Return _isCommErr
        End Get
        Set(ByVal value As Boolean)
            _isCommErr = value
        End Set
    End Property
    Public Property HasCommErr() As Boolean
        Get
            Return _hasCommErr
        End Get
        Set(ByVal value As Boolean)
            _hasCommErr = value
        End Set
    End Property
    Public Property Frequency() As Integer
        Get
            Return _frequency
        End Get
        Set(ByVal value As Integer)
            _frequency = value
        End Set
    End Property
    Public Property NumRetries() As Integer
        Get
            Return _retries
        End Get
        Set(ByVal value As Integer)
            _retries = value
        End Set
    End Property
    Public Property WaitPeriod() As Integer
        Get
            Return _waitPeriod
        End Get
        Set(ByVal value As Integer)
            _waitPeriod = value
        End Set
    End Property
    Public Property ResultID() As Integer
        Get
            Return _resultId
        End Get
        Set(ByVal value As Integer)
            _resultId = value
        End Set
    End Property
    Public Property PortAction() As PortAction
        Get
            Return _portAction
        End Get
        Set(ByVal value As PortAction)
            _portAction = value
        End Set
    End Property
    Public Overrides Function ToString() As String
        Return Description
    End Function
End Class
