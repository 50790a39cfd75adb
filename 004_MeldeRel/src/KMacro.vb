' Uploads button, schedule, inactivity and startup macros to a device over a KComm connection, and
' configures its serial port. SendCommands checks command sizes, clears one macro slot per keypad
' button, and sends each button trigger's actions state by state. It then sends the UART settings.
' SendSpecialMacros clears slot 255, then sends the schedule, inactivity and startup macros and
' the schedule times. Each action becomes a byte buffer announced with a "#MACRO" line; the device
' must answer READY before the buffer and OK after it. Progress goes to the shared progress bar,
' and failures are reported through the two status fields rather than through exceptions.
Imports KComm.KWrite

Public Class KMacro

    ''' <summary>
    ''' Byte limit for one action buffer. The size check adds 2 for the delay header, so a driver
    ''' command of 498 bytes passes (500) and one of 499 bytes fails (501).
    ''' </summary>
    Public Const RC2_MAX_BYTE_FOR_CMD As Integer = 500
    Private connection As KComm.Connections.Connection
    Private masterController As MasterController
    Private ProgressBar1 As ProgressBar
    ''' <summary>
    ''' Holds the text of the last failure; each failure path sets it and nothing clears it on
    ''' success.
    ''' </summary>
    Public WriteMacroScriptErrorMessage As String
    ''' <summary>
    ''' Set to False on the failure paths and set to True only when SendSpecialMacros completes.
    ''' </summary>
    Private WriteMacroScriptValidationFlag As Boolean

    ''' <summary>
    ''' Copies its arguments into the fields; the drivers argument is not stored.
    ''' </summary>
    Public Sub New(ByVal connectn As KComm.Connections.Connection,
                   ByVal _drivers As DriverManager.Drivers,
                   ByVal master As MasterController,
                   ByRef ProgressBar1 As ProgressBar,
                   ByRef WriteMacroScriptErrorMessage As String,
                   ByRef WriteMacroScriptValidationFlag As Boolean)

        connection = connectn
        masterController = master
        Me.ProgressBar1 = ProgressBar1
        Me.WriteMacroScriptErrorMessage = WriteMacroScriptErrorMessage
        Me.WriteMacroScriptValidationFlag = WriteMacroScriptValidationFlag
    End Sub

    ''' <summary>
    ''' Builds the command list and sends it to the Telvilor device.
    ''' </summary>
    ''' <returns>True if the KMacro was sent, false - if the operation failed.</returns>
    Public Function SendCommands() As Boolean
        Dim bRes As Boolean = True
        ProgressBar1.Visible = True
        ' Jumps to 10% of the bar, so a Maximum of 100 gives 10. After each button trigger the
        ' value is set to 40%.
        ProgressBar1.Value = ProgressBar1.Maximum * 0.1

        Try
            ' Size validation runs before anything is sent, so an oversized command aborts without
            ' touching the device. Each entry is one offending action's text or an exception
            ' message.
            Dim validation_Check_List = ValidationCheckForRC2()
            Dim sErrMessage As String = ""
            If validation_Check_List IsNot Nothing AndAlso validation_Check_List.Count > 0 Then
                For Each s In validation_Check_List
                    sErrMessage = sErrMessage & s & vbNewLine
                Next
                ' Entries are joined one per line under a fixed header that quotes the byte limit.
                sErrMessage = "Commands are long then " & RC2_MAX_BYTE_FOR_CMD.ToString & " bytes " & vbNewLine & "Details:" & vbNewLine & sErrMessage
                ProgressBar1.Visible = False
                WriteMacroScriptValidationFlag = False
                WriteMacroScriptErrorMessage = "Commands Error (Process : sending RC2 commands)" & vbCr & sErrMessage
                Return False
            End If
            ' Clears macro slots 1 through the number of keypad buttons with one "#MACRO-CLR n"
            ' each. The replies are not checked, so a refused clear does not stop the upload. With
            ' 6 buttons and the 3-second pause before each send, this step alone takes at least 18
            ' seconds.
            For i As Integer = 1 To masterController.KeypadButtons.Count
                Dim cmdstring As String
                cmdstring = "#MACRO-CLR " & i.ToString & vbCr
                If ProgressBar1.Value < ProgressBar1.Maximum Then
                    ProgressBar1.Increment(1)
                End If
                Threading.Thread.Sleep(3000)
                Dim resp As String = connection.SendWaitResponse(cmdstring)
            Next
            ' Only button triggers are sent here; schedule, inactivity and startup triggers go
            ' through SendSpecialMacros.
            For Each trg In masterController.Triggers.Triggers
                If trg.Type = TriggerType.Button Then
                    Dim btntrg As ButtonTrigger = CType(trg, ButtonTrigger)
                    Dim toggle As Integer = 1
                    Dim maxtoggle As Integer = 1
                    ' Sets the number of passes. A toggle trigger with ToggleTotalNumber 3 runs
                    ' toggles 1 to 3, and a states trigger uses StatesTotalNumber. Any other
                    ' trigger, or a count of 1, gives a single pass with toggle 1.
                    If btntrg.BtnTriggerType = ButtonTriggerType.Toggle And btntrg.ToggleTotalNumber > 1 Then
                        maxtoggle = btntrg.ToggleTotalNumber
                    Else
                        If btntrg.BtnTriggerType = ButtonTriggerType.States And btntrg.StatesTotalNumber > 1 Then
                            maxtoggle = btntrg.StatesTotalNumber
                        End If
                    End If

                    For toggle = 1 To maxtoggle
                        Dim actionlist As List(Of BasicAction)
                        ' The flattened list is the same on every pass; SendActionCommands picks
                        ' out the actions that belong to the current toggle.
                        actionlist = CreateActionListByButtonTrigger(btntrg)
                        ' The first failed call ends the upload. bRes stays True when there is no
                        ' button trigger.
                        bRes = SendActionCommands(actionlist, btntrg, toggle)
                        If Not bRes Then
                            Exit For
                        End If
                    Next
                    If Not bRes Then
                        Exit For
                    End If
                    ' Sets the value rather than incrementing it, so each finished trigger puts
                    ' the bar back at 40% and drops the increments made while sending it.
                    ProgressBar1.Value = ProgressBar1.Maximum * 0.4
                End If
            Next

        Catch ex As Exception
            ' Any exception while clearing or sending, such as a failed connection call, ends with
            ' the generic connection error and a hidden bar.
            WriteMacroScriptValidationFlag = False
            WriteMacroScriptErrorMessage = "Connection error - 001 (Process : SendCommands)" & vbCr & "Device is not answering, please check your device connection."
            ProgressBar1.Visible = False
            Return False
        End Try
        ' The serial port is configured only after all button macros succeeded. Its failure
        ' reports the same connection error as a failed macro.
        If bRes Then
            If SendSerialSettingsForRC2() Then
                Return True
            Else
                WriteMacroScriptValidationFlag = False
                WriteMacroScriptErrorMessage = "Connection error - 001 (Process : SendCommands)" & vbCr & "Device is not answering, please check your device connection."
                Return False
            End If
        Else
            WriteMacroScriptValidationFlag = False
            WriteMacroScriptErrorMessage = "Connection error - 001 (Process : SendCommands)" & vbCr & "Device is not answering, please check your device connection."
            Return False
        End If

    End Function

    ''' <summary>
    ''' Expand each keypad action to a list of actions without the color button color actions
    ''' </summary>
    Private Function CreateActionListByButtonTrigger(ByVal btntrigger As ButtonTrigger) As List(Of BasicAction)

        ' Flattens keypad actions. Each non-color sub-action is added on its own. When the keypad
        ' holds at least one color button action, the keypad action itself is appended once after
        ' them, so SetRC52RC2CBuff can pack all its colors into one buffer. For example, a keypad
        ' with [State, Color, Color] yields [State, keypad]. Other actions, delays included, are
        ' copied in order, which keeps a delay right after the action it follows.
        Dim funresult As New List(Of BasicAction)
        For Each act As BasicAction In btntrigger.GetActionList
            If act.Type = ActionType.Keypad Then
                Dim keypadAct As KeypadAction = CType(act, KeypadAction)
                Dim ignor As Boolean = False
                For Each keyact As BasicAction In keypadAct.Actions
                    If keyact.Type = ActionType.Button Then
                        If CType(keyact, ButtonAction).BtnActionType = ButtonAction.ButtonActionType.Color Then
                            ignor = True
                        Else
                            funresult.Add(keyact)
                        End If
                    Else
                        funresult.Add(keyact)
                    End If
                Next
                If ignor Then
                    funresult.Add(keypadAct)
                End If
            Else
                funresult.Add(act)
            End If
        Next
        Return funresult
    End Function

    ''' <summary>
    ''' send the actions of the trigger maned macro.
    ''' </summary>
    ''' <param name="actionList">List of actions of a trigger.</param>
    ''' <param name="btntrigger">Button trigger.</param>
    ''' <param name="toggle">In case of state or toggle trigger, the state (or toggle) of the action could not be null so this is the current toggle.</param>
    Private Function SendActionCommands(ByVal actionList As List(Of BasicAction), ByVal btntrigger As ButtonTrigger, ByVal toggle As Integer) As Boolean

        ' iActCounter numbers the sent actions 1, 2, 3 within this toggle. It becomes the slot
        ' field in "#MACRO button,toggle,slot,length".
        Dim iActCounter As Integer = 0
        Dim bRes As Boolean = True
        For j As Integer = 0 To actionList.Count - 1
            Dim act As BasicAction = actionList.Item(j)
            'current toggle of the action

            '#MACRO SuorceId,macroid,paramete/s,

            Dim act_toggle As Integer = 1
            ' Picks the toggle an action belongs to. It is the action's ToggleNumber for
            ' multi-toggle triggers, its StateNumber for multi-state triggers, and 1 otherwise, so
            ' single-state triggers send every action on toggle 1.
            If btntrigger.BtnTriggerType = ButtonTriggerType.Toggle And btntrigger.ToggleTotalNumber > 1 Then
                act_toggle = act.ToggleNumber
            Else
                If btntrigger.BtnTriggerType = ButtonTriggerType.States And btntrigger.StatesTotalNumber > 1 Then
                    act_toggle = act.StateNumber
                End If
            End If
            If act_toggle = toggle Then
                ' Delay actions never pass this test and are not sent themselves. They only supply
                ' the delay of the action before them.
                If act.Type = ActionType.Port Or _
                        act.Type = ActionType.Panel Or act.Type = ActionType.Button Or act.Type = ActionType.Keypad Then
                    iActCounter = iActCounter + 1
                    Dim delay As Double = 0
                    ' A delay is taken only from the item right after the action, in hundredths: a
                    ' DelayAction of 250 gives 2.5. The bounds check stops the last action from
                    ' reading past the end of the list.
                    If j < actionList.Count - 1 Then
                        If actionList.Item(j + 1).Type = ActionType.Delay Then
                            delay = (CType(actionList.Item(j + 1), DelayAction).Delay) / 100
                        End If
                    End If

                    Dim cmdstring As String = String.Empty
                    Dim bufArr As Byte()
                    ' With control modules, port actions are wrapped in ASCII #CBIN/#BIN or #RELAY
                    ' text; every other case uses the binary layout from SetRC52RC2CBuff. Both
                    ' branches announce their buffer with the same line.
                    If masterController.ControlModules.Count > 0 And act.Type = ActionType.Port Then
                        bufArr = AddCbinAndBinCommandsForCommandBuff(act, delay)
                        cmdstring = "#MACRO " + btntrigger.ButtonID.ToString + "," + toggle.ToString + "," + iActCounter.ToString + "," + bufArr.Length.ToString & vbCr

                    Else
                        bufArr = SetRC52RC2CBuff(act, delay)
                        Dim SuorceId As Byte = 0
                        Dim MacroID As Byte = 0
                        cmdstring = "#MACRO " + btntrigger.ButtonID.ToString + "," + toggle.ToString + "," + iActCounter.ToString + "," + bufArr.Length.ToString & vbCr
                    End If

                    If ProgressBar1.Value < ProgressBar1.Maximum Then
                        ProgressBar1.Increment(1)
                    End If
                    ' Every send in this class is preceded by a 3-second pause, so an upload of N
                    ' device exchanges takes at least 3N seconds.
                    Threading.Thread.Sleep(3000)
                    Dim resp As String = connection.SendWaitResponse(cmdstring)

                    ' Two-step handshake: the announcement must be answered with READY, then the
                    ' raw buffer with OK. Any other reply ends the whole upload with False.
                    If resp.Contains("READY") Then

                        If ProgressBar1.Value < ProgressBar1.Maximum Then
                            ProgressBar1.Increment(1)
                        End If
                        Threading.Thread.Sleep(3000)
                        Dim response As String = connection.SendWaitResponse(bufArr)
                        If Not response.Contains("OK") Then
                            Return False
                        End If
                        ' Sets the trigger mode code sent with the configuration: 2 for
                        ' multi-toggle, 1 for hold, 3 for states and 0 otherwise. A toggle trigger
                        ' with ToggleTotalNumber 1 falls through to 0.
                        Dim btntrigerType As Integer = 0
                        If btntrigger.BtnTriggerType = ButtonTriggerType.Toggle And btntrigger.ToggleTotalNumber > 1 Then
                            btntrigerType = 2
                        Else
                            If btntrigger.BtnTriggerType = ButtonTriggerType.Hold Then
                                btntrigerType = 1
                            Else
                                If btntrigger.BtnTriggerType = ButtonTriggerType.States Then
                                    btntrigerType = 3
                                End If
                            End If
                        End If
                        ' Sends "#MACRO-CFG button,255,mode" after every sent action. The button
                        ' id is converted to a Byte, so it must lie in 0..255.
                        SetMacroCFG(btntrigger.ButtonID, 255, btntrigerType, "", "")
                    Else
                        Return False
                    End If
                    bRes = True
                End If

            End If
        Next
        ' Stays True when no action matched this toggle.
        Return bRes

    End Function

    ''' <summary>
    ''' Build and send the KMacro command to the Telvilor device.
    ''' </summary>
    ''' <returns>True if the command was written to the device, false - if the operation failed.</returns>
    Public Function SendSpecialMacros() As Boolean
        ' "#MACRO-CLR 255" clears the slot shared by the schedule, inactivity and startup macros.
        ' If the reply lacks OK, nothing else is sent.
        Dim cmdirstringclr As String = "#MACRO-CLR 255" & vbCr
        Dim cmdirmergeStringClr As Byte() = New Byte() {}
        Dim cmdMergeBytesACK As Byte() = New Byte() {}
        Dim cmdStringACK As String = ""
        Dim response As String


        If ProgressBar1.Value < ProgressBar1.Maximum Then
            ProgressBar1.Increment(1)
        End If
        Threading.Thread.Sleep(3000)
        cmdStringACK = connection.SendWaitResponse(cmdirstringclr)
        If cmdStringACK.Contains("OK") Then

            ' Schedule and inactivity triggers are sent first, then the startup trigger, then one
            ' time entry per scheduled task. A failure at any step returns False at once.
            For Each trg As BasicTrigger In masterController.Triggers.Triggers
                If trg.Type = TriggerType.Schedule Or trg.Type = TriggerType.Inactivity Then
                    If Not SendSpecialMacroCommandsRC52(trg) Then
                        Return False
                    End If
                End If
            Next
            ' A model without a startup trigger passes Nothing here, which
            ' SendSpecialMacroCommandsRC52 treats as failure.
            If Not SendSpecialMacroCommandsRC52(masterController.Triggers.GetStartupTrigger) Then
                Return False
            Else
                If Not SetSchedulingToDeviceRC52() Then
                    Return False
                End If
            End If

        Else

            Return False
        End If
        ' Only full success fills the bar and sets the validation flag to True.
        ProgressBar1.Value = ProgressBar1.Maximum
        WriteMacroScriptValidationFlag = True
        Return True

    End Function

    ''' <summary>
    ''' check if all triggers and actions are not long then 500 bytes for one trigger  
    ''' </summary>
    Private Function ValidationCheckForRC2() As List(Of String)
        Dim flag As Boolean = False
        Dim isTriggerinOK As Boolean = True
        Dim counter As Integer = 0
        Dim counter_action As Integer = 0
        ' Entries are either an action's text or an exception message; an empty list means every
        ' checked command fits.
        Dim _result As New List(Of String)
        Try
            ' Checks port actions of every trigger type, not only button triggers.
            For Each trg In masterController.Triggers.Triggers
                For Each act As BasicAction In trg.GetActionList

                    If act.Type = ActionType.Port Then
                        Dim portact As PortAction = CType(act, PortAction)
                        Dim isIR As Boolean = portact.PortAddress.GroupId = 1

                        ' Looks up the named command in the driver tables before the length is
                        ' measured, passing the action's command bytes by reference. The return
                        ' value is not used.
                        Dim IRresult = GetUpdatedCommandBytesByName(New DriverManager.DriverTreeNode(portact.DriverManufacturer, portact.DriverModel, portact.DriverRevision), portact.DriversCommandName, portact.DriversCommandBytes, isIR, False)

                        ' An action without command bytes stops the check of the rest of that
                        ' trigger's actions; the next trigger is still checked.
                        If portact.DriversCommandBytes Is Nothing Then
                            Exit For
                        End If
                        counter_action = counter_action + 1
                        ' The 2 counts the delay header placed before the command bytes. For
                        ' example, 499 command bytes give 501, which is over 500, so the action is
                        ' listed.
                        If portact.DriversCommandBytes.Length + 2 > RC2_MAX_BYTE_FOR_CMD Then
                            _result.Add(act.ToString)
                        Else
                            If masterController.ControlModules.Count > 0 Then
                                ' With control modules the full buffer built for sending is
                                ' measured, because it carries ASCII headers besides the command
                                ' bytes. Passing Nothing as the delay gives 0.
                                If AddCbinAndBinCommandsForCommandBuff(portact, Nothing).Length + 2 > RC2_MAX_BYTE_FOR_CMD Then
                                    _result.Add(act.ToString)
                                End If
                            End If

                        End If

                    End If
                Next
            Next
        Catch ex As Exception
            _result.Add(ex.Message)
        End Try
        ' An exception ends the check early and is returned as an entry, so the check fails.
        Return _result

    End Function

    ''' <summary>
    ''' Set the scheduler data to the Telvilor device by RC-52 commands.
    ''' The command for sending scheduler data.
    ''' </summary>
    ''' <returns>True if scheduling data was added suceccfully, false - if the operation failed.</returns>
    Private Function SetSchedulingToDeviceRC52() As Boolean
        ' #MACRO-CFG

        Dim KeypadOrButtonID As Byte = 255
        Dim KMacroId As Byte
        ' scheduleindex numbers the tasks across all schedule triggers rather than per trigger, so
        ' two triggers with two tasks each use indexes 1 to 4.
        Dim scheduleindex As Integer = 0
        For Each trg As BasicTrigger In masterController.Triggers.Triggers
            If trg.Type = TriggerType.Schedule Then
                Dim schedule As ScheduleTrigger = CType(trg, ScheduleTrigger)
                For Each ScheduledEvent As ScheduleTask In schedule.Schedules
                    scheduleindex = scheduleindex + 1
                    ' AllOn maps to macro 2 and AllOff to 3, the same ids
                    ' SendSpecialMacroCommandsRC52 uses for the action lists, which ties each time
                    ' entry to its macro.
                    If schedule.ScheduleType = ScheduleTriggerType.AllOn Then
                        KMacroId = 2
                    Else
                        If schedule.ScheduleType = ScheduleTriggerType.AllOff Then
                            KMacroId = 3
                        End If
                    End If

                    ' Sends "#MACRO-CFG 255,id,index,time,days", where time is TimeToString with
                    ' ":00" appended. The first refused entry stops the rest.
                    If Not SetMacroCFG(KeypadOrButtonID, KMacroId, scheduleindex.ToString, ScheduledEvent.TimeToString & ":00", ScheduledEvent.DatOfTheWeekValue) Then
                        Return False
                    End If
                Next
            End If
        Next
        Return True

    End Function

    ''' <summary>
    ''' Merge 3 arrays of bytes into one.
    ''' </summary>
    ''' <param name="header">First array.</param>
    ''' <param name="byte1">Second array.</param>
    ''' <param name="byte2">Third array.</param>
    ''' <returns>The merged array.</returns>
    Private Function mergeBytesForRC52(ByVal header As Byte(), ByVal byte1 As Byte(), ByVal byte2 As Byte()) As Byte()
        Dim len1, len2 As Integer
        len1 = 0
        len2 = 0


        ' The header must not be Nothing; either of the other arrays may be, and then it counts as
        ' length 0.
        If byte1 Is Nothing Then
            len1 = 0
        Else
            len1 = byte1.Length
        End If
        If byte2 Is Nothing Then
            len2 = 0
        Else
            len2 = byte2.Length
        End If
        ' A VB array bound is the last index, so this bound gives exactly the total length, for
        ' example 14 + 0 + 30 = 44 bytes.
        Dim ar(header.Length - 1 + len1 + len2) As Byte
        Dim index As Integer = 0
        For Each b As Byte In header
            ar(index) = b
            index = index + 1
        Next
        If byte1 IsNot Nothing Then
            For Each b As Byte In byte1
                ar(index) = b
                index = index + 1
            Next
        End If
        If byte2 IsNot Nothing Then
            For Each b As Byte In byte2
                ar(index) = b
                index = index + 1
            Next
        End If


        Return ar

    End Function

    ''' <summary>
    ''' Creates the data to be send to the device in order to run the action by a keypad trigger. 
    ''' </summary>
    ''' <param name="cmd">Action to run</param>
    ''' <param name="_delay">Delay time (if the action is deley)</param>
    ''' <returns>Returns The data to be sent.</returns>
    Private Function SetRC52RC2CBuff(ByVal cmd As BasicAction, ByVal _delay As Double) As Byte()
        ' Buffer layout: bytes 0-1 hold the delay high and low, byte 2 a kind code, and byte 3 a
        ' per-kind value. Bytes 4-7 stay zero, and kind-specific bytes follow. Port actions get
        ' their driver command bytes appended after this header.
        Dim bufArr As Byte() = New Byte() {}
        Dim delay As Double
        Dim mergeBytes As Byte() = New Byte() {}
        Dim cBuffer As Byte() = New Byte() {}
        Dim sozeCode As Integer
        delay = _delay

        ' Port kinds depend on the group. Group 2 gives an 8-byte header with kind 1, and group 1
        ' gives a 14-byte header with kind 2 and six fixed trailing bytes. Any other group leaves
        ' the header empty.
        If cmd.Type = ActionType.Port Then
            Dim a As PortAction = CType(cmd, PortAction)
            Dim isIR As Boolean = a.PortAddress.GroupId = 1

            Dim IRresult = GetUpdatedCommandBytesByName(New DriverManager.DriverTreeNode(a.DriverManufacturer, a.DriverModel, a.DriverRevision), a.DriversCommandName, a.DriversCommandBytes, isIR, False)

            If a.PortAddress.GroupId = 2 Then
                sozeCode = 1

                ' ReDim Preserve on the empty array sizes it to upper bound 7, that is 8 zeroed
                ' bytes.
                ReDim Preserve cBuffer(7)
                cBuffer(2) = 1
            ElseIf a.PortAddress.GroupId = 1 Then

                sozeCode = 2
                ReDim Preserve cBuffer(13)
                cBuffer(2) = 2
                cBuffer(8) = 0
                cBuffer(9) = 0
                cBuffer(10) = 94
                cBuffer(11) = 70
                cBuffer(12) = 0
                cBuffer(13) = 33
                ' IR commands whose first byte is 0 or 1 are rewritten by ChangeIRCommandFormat,
                ' which also drops the first and last bytes.
                If a.DriversCommandBytes(0) = 0 Or a.DriversCommandBytes(0) = 1 Then
                    ChangeIRCommandFormat(a.DriversCommandBytes)
                End If
            End If

        ElseIf cmd.Type = ActionType.Panel Then
            ' Panel: 10 bytes, kind 5, with byte 8 set to 1 when locked and 0 when unlocked.
            sozeCode = 5
            ReDim Preserve cBuffer(9)
            cBuffer(2) = 5
            Dim a As PanelAction = CType(cmd, PanelAction)
            If a.PanelLock = False Then
                cBuffer(8) = 0
            Else
                cBuffer(8) = 1
            End If


        ElseIf cmd.Type = ActionType.Button Then
            Dim a As ButtonAction = CType(cmd, ButtonAction)
            ' Only state button actions are encoded: 10 bytes, kind 6, byte 3 the button index and
            ' byte 8 the state. Any other button action type produces an empty buffer.
            If a.BtnActionType = ButtonAction.ButtonActionType.State Then
                sozeCode = a.KeypadButton.Index
                ReDim Preserve cBuffer(9)
                cBuffer(2) = 6
                cBuffer(8) = a.ButtonState
            End If

        ElseIf cmd.Type = ActionType.Keypad Then
            ' Keypad: 32 bytes, kind 3, and six 4-byte slots starting at byte 8, one per button.
            ' Each slot's first byte starts at 2, and each color action overwrites the slot of its
            ' button index minus 1.
            Dim ButtonAct As New List(Of ButtonAction)

            Dim a As KeypadAction = CType(cmd, KeypadAction)
            For Each b As BasicAction In a.Actions
                If b.Type = ActionType.Button Then
                    If CType(b, ButtonAction).BtnActionType = ButtonAction.ButtonActionType.Color Then
                        ButtonAct.Add(CType(b, ButtonAction))
                    End If
                End If

            Next
            sozeCode = 1
            ReDim Preserve cBuffer(31)
            cBuffer(2) = 3
            For i As Integer = 0 To 5
                cBuffer(8 + i * 4) = 2

            Next
            For Each b As ButtonAction In ButtonAct
                Dim IndexButton As Integer = 0
                IndexButton = b.KeypadButton.Index - 1
                If b.BtnLightState = ButtonAction.ButtonLightState.Light_On Then
                    ' For example, button 3 set to Light_On writes 1 at byte 16 and its color at
                    ' byte 17. Light_Off writes 0 and leaves the color byte at 0, and Blink_Fast
                    ' writes 3 and the color. Button indexes must be 1..6 to stay inside the 32
                    ' bytes.
                    cBuffer(8 + IndexButton * 4) = 1
                    cBuffer(9 + IndexButton * 4) = CType(b.ButtonKMacroClr, Byte)
                ElseIf b.BtnLightState = ButtonAction.ButtonLightState.Light_Off Then
                    cBuffer(8 + IndexButton * 4) = 0
                ElseIf b.BtnLightState = ButtonAction.ButtonLightState.Blink_Fast Then
                    cBuffer(8 + IndexButton * 4) = 3
                    cBuffer(9 + IndexButton * 4) = CType(b.ButtonKMacroClr, Byte)
                End If

            Next

        End If

        ' Header fields are written only when a layout was chosen. The delay is split into two
        ' bytes, so a delay of 300 gives 1 and 44.
        If cBuffer.Length > 3 Then
            cBuffer(0) = CType(delay \ 256, Byte)
            cBuffer(1) = CType(delay Mod 256, Byte)
            cBuffer(3) = CType(sozeCode, Byte)

        End If
        ' The port's command bytes are looked up again and appended after the header.
        If cmd.Type = ActionType.Port Then
            Dim _PortAction As PortAction = CType(cmd, PortAction)
            Dim isIR As Boolean = _PortAction.PortAddress.GroupId = 1
            Dim IRresult = GetUpdatedCommandBytesByName(New DriverManager.DriverTreeNode(_PortAction.DriverManufacturer, _PortAction.DriverModel, _PortAction.DriverRevision), _PortAction.DriversCommandName, _PortAction.DriversCommandBytes, isIR, False)
            mergeBytes = mergeBytesForRC52(cBuffer, Nothing, _PortAction.DriversCommandBytes)

        Else

            mergeBytes = mergeBytesForRC52(cBuffer, Nothing, Nothing)

        End If

        Return mergeBytes

    End Function

    ''' <summary>
    ''' Build the RC2 SER device settings command and send to it.
    ''' </summary>
    ''' <returns>True if the command was send to the device, false - if the operation failed.</returns>
    Private Function SendSerialSettingsForRC2() As Boolean
        ' Only the first RS232 port is configured, because the loop returns on its reply. With no
        ' RS232 port there is nothing to configure and the function returns True.
        For Each por As GeneralPort In masterController.Ports
            If por.PortType = PortsInfo.PortType.RS232 Then
                Dim serport As SerPort = CType(por, SerPort)
                Dim _BaudRate As String = serport.Properties.BaudRate.ToString
                Dim _DataBits As String = serport.Properties.DataBits.ToString
                Dim _Parity As String = serport.Properties.Parity.ToString
                Dim _StopBits As String = serport.Properties.StopBits.ToString
                ' Parity names are reduced to one letter, so Even becomes "E"; any other name is
                ' sent unchanged.
                Select Case _Parity
                    Case "None"
                        _Parity = "N"
                    Case "Odd"
                        _Parity = "O"
                    Case "Even"
                        _Parity = "E"
                    Case "Mark"
                        _Parity = "M"
                    Case "Space"
                        _Parity = "S"
                End Select
                Dim cmdstring As String

                ' With control modules the UART speed is fixed at 115200 and the port's own baud
                ' rate is not used. Data bits, parity and stop bits still come from the port.
                If masterController.ControlModules.Count > 0 Then
                    cmdstring = "#UART 1,115200," + _DataBits + "," + _Parity + "," + _StopBits + ",0" + vbCr
                Else
                    cmdstring = "#UART 1," + _BaudRate + "," + _DataBits + "," + _Parity + "," + _StopBits + ",0" + vbCr
                End If
                If ProgressBar1.Value < ProgressBar1.Maximum Then
                    ProgressBar1.Increment(1)
                End If
                Threading.Thread.Sleep(3000)
                Dim resp As String = connection.SendWaitResponse(cmdstring)
                ' Success is an OK anywhere in the reply text.
                If resp.Contains("OK") Then
                    Return True

                Else
                    Return False
                End If
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Get some IR commans as strings and convert the format. 
    ''' </summary>
    ''' <param name="IRCommandInTheOldFormat">Array of the IR command that will be changed.</param>
    Private Sub ChangeIRCommandFormat(ByRef IRCommandInTheOldFormat() As Byte)
        Dim counter As Integer = 0
        Dim index As Integer = 0
        ' Counts the bytes above 63 to size the output, since each of them can grow by two bytes.
        ' The array is trimmed to the bytes actually written at the end.
        For Each b As Byte In IRCommandInTheOldFormat
            If b > 63 Then
                counter = counter + 1
            End If
        Next

        Dim newarr(IRCommandInTheOldFormat.Length - 3 + counter * 2) As Byte
        Try
            ' Rewrites an IR timing list. The first and last input bytes are dropped, and each
            ' remaining value is multiplied by 4. Values 0..63 stay one byte (63 becomes 252);
            ' larger ones become three bytes: 255, high, low.
            For i As Integer = 1 To IRCommandInTheOldFormat.Length - 2
                Dim aa As Integer
                Dim val As Integer
                If IRCommandInTheOldFormat(i) > 63 Then
                    ' A 255 byte is joined with the next byte into one value. For example, 255
                    ' followed by 10 gives (255+10)*4 = 1060, written as 255, 4, 36, and i skips
                    ' the consumed byte.
                    If IRCommandInTheOldFormat(i) = 255 Then
                        aa = IRCommandInTheOldFormat(i)
                        val = aa + IRCommandInTheOldFormat(i + 1)
                        val = val * 4
                        newarr(index) = CType(255, Byte)
                        newarr(index + 1) = CType(val \ 256, Byte)
                        newarr(index + 2) = CType(val Mod 256, Byte)
                        i += 1
                    Else
                        ' Example: 100 gives 400, written as 255, 1, 144.
                        val = IRCommandInTheOldFormat(i)
                        val = val * 4
                        newarr(index) = CType(255, Byte)
                        newarr(index + 1) = CType(val \ 256, Byte)
                        newarr(index + 2) = CType(val Mod 256, Byte)
                    End If
                    index = index + 3
                Else
                    ' Example: 10 gives 40 in a single byte.
                    newarr(index) = CType(IRCommandInTheOldFormat(i) * 4, Byte)
                    index = index + 1
                End If
            Next
            ReDim Preserve newarr(index - 1)
            ' The caller's array is replaced only when the whole pass succeeds; an exception is
            ' caught silently and leaves it unchanged.
            IRCommandInTheOldFormat = newarr
        Catch ex As Exception
        End Try

        'Value * “4-counts per burst time are the IR codes in centisecond units”

        '0-63 - Single byte
        '64 to 16319 - 2 bytes 
        '255 – multi-byte
    End Sub

    ''' <summary>
    ''' Send RC-52 command of scheduler trigger commands or start-up command .
    ''' </summary>
    ''' <param name="trigger">Trigger to send.</param>
    ''' <returns>True if the command was send, false - if the operation failed.</returns>
    Private Function SendSpecialMacroCommandsRC52(ByVal trigger As BasicTrigger) As Boolean
        ' #MACRO-CFG

        If trigger Is Nothing Then
            ' A Nothing trigger, such as an absent startup trigger, counts as failure.
            Return False

        End If

        Dim cmdstring As String = "#MACRO-CFG"
        Dim KeypadOrButtonID As Byte = 255
        Dim cmdestring As String
        Dim KMacroId As Byte = 0
        Dim actIndex As Integer = 0
        Dim cmdResponse As String
        Dim mergeBytes As Byte() = New Byte() {}
        ' Macro ids: 1 for startup, 2 for schedule AllOn, 3 for schedule AllOff and 4 for
        ' inactivity. The id becomes the second field of every "#MACRO 255,id,..." line sent
        ' below.
        Select Case trigger.Type
            Case TriggerType.Startup
                KMacroId = 1
            Case TriggerType.Schedule
                Dim schedule As ScheduleTrigger = CType(trigger, ScheduleTrigger)
                If schedule.ScheduleType = ScheduleTriggerType.AllOn Then
                    KMacroId = 2
                Else
                    If schedule.ScheduleType = ScheduleTriggerType.AllOff Then
                        KMacroId = 3
                    End If
                End If

            Case TriggerType.Inactivity
                Dim InactivityTrigger As InactivityTrigger = CType(trigger, InactivityTrigger)
                KMacroId = 4
                ' An inactivity trigger first stores its timeout with "#MACRO-CFG 255,4,timeout",
                ' before any of its actions are sent.
                If SetMacroCFG(KeypadOrButtonID, KMacroId, InactivityTrigger.TimeOut.ToString, Nothing, Nothing) = False Then
                    Return False
                End If
        End Select

        Try

            For Each act As BasicAction In trigger.GetActionList

                Dim actionList As New List(Of BasicAction)
                ' Uses the same flattening as CreateActionListByButtonTrigger: non-color
                ' sub-actions one by one, then the keypad action once if it holds colors.
                If act.Type = ActionType.Keypad Then


                    Dim actkeypad As KeypadAction = CType(act, KeypadAction)
                    Dim ignor_color_action As Boolean = False
                    For Each action As BasicAction In actkeypad.Actions
                        If action.Type = ActionType.Button Then
                            If CType(action, ButtonAction).BtnActionType = ButtonAction.ButtonActionType.Color Then
                                ignor_color_action = True
                            Else
                                actionList.Add(action)

                            End If
                        Else
                            actionList.Add(action)

                        End If
                    Next
                    If ignor_color_action Then
                        actionList.Add(actkeypad)
                    End If

                Else
                    actionList.Add(act)

                End If
                ' Unlike in SendActionCommands, a delay here applies to the next non-delay action,
                ' so [Delay 500, Port] sends the port action with delay 5. Because _delay has no
                ' initializer, it keeps its value across iterations of the outer loop. A delay
                ' that is its own trigger action therefore carries over to the following action.
                ' It is reset to 0 after each send.
                Dim _delay As Double
                For Each actionTemp As BasicAction In actionList

                    If actionTemp.Type = ActionType.Delay Then
                        Dim actDeley As DelayAction = CType(actionTemp, DelayAction)
                        _delay = actDeley.Delay / 100
                    Else
                        ' actIndex runs across all actions of the trigger, so slots are numbered
                        ' 1, 2, 3 whichever top-level action they came from.
                        actIndex = actIndex + 1
                        mergeBytes = SetRC52RC2CBuff(actionTemp, _delay)
                        cmdstring = "#MACRO " + KeypadOrButtonID.ToString + "," + KMacroId.ToString + "," + actIndex.ToString + "," + mergeBytes.Length.ToString & vbCr
                        If ProgressBar1.Value < ProgressBar1.Maximum Then
                            ProgressBar1.Increment(1)
                        End If
                        Threading.Thread.Sleep(3000)
                        cmdestring = connection.SendWaitResponse(cmdstring)

                        If cmdestring.Contains("READY") Then
                            If ProgressBar1.Value < ProgressBar1.Maximum Then
                                ProgressBar1.Increment(1)
                            End If
                            Threading.Thread.Sleep(3000)
                            cmdestring = connection.SendWaitResponse(mergeBytes)
                            If cmdestring.Contains("OK") Then

                            Else
                                Return False
                            End If
                        Else

                            Return False
                        End If
                        ' Assigning Nothing to a Double sets it to 0.
                        _delay = Nothing
                    End If
                Next
            Next

        Catch ex As Exception
            ' Exceptions report the connection error and hide the bar; ordinary refusals return
            ' False without a message.
            WriteMacroScriptValidationFlag = False
            WriteMacroScriptErrorMessage = "Connection error - 001 (Process : SendSpecialMacroCommands)" & vbCr & "Device is not answering, please check your device connection."
            ProgressBar1.Visible = False
            Return False
        End Try


        Return True

    End Function

    ''' <summary>
    ''' build the RC-52 command of scheduler trigger and send to the device.
    ''' </summary>
    ''' <param name="SuorceId">Sorce Id of the trigger</param>
    ''' <param name="MacroID">The ID of the trigger type. For exaple toggle, state, hold or auto sequence id.</param>
    ''' <param name="Param1">Parameter 1.</param>
    ''' <param name="Param2">Parameter 2.</param>
    ''' <param name="Param3">Parameter 3.</param>
    ''' <returns>True if the command was send, false - if the process failed.</returns>
    Private Function SetMacroCFG(ByVal SuorceId As Byte, ByVal MacroID As Byte, ByVal Param1 As String, ByVal Param2 As String, ByVal Param3 As String) As Boolean
        Dim cmdstring As String = "#MACRO-CFG"

        Dim cmdstring_ As String = ""
        Dim cmdestring As String
        ' Two formats. Ids 2 and 3 send the source, the id and all three parameters; ids 4 and 255
        ' send the source, the id and the first parameter only. For example, source 5, id 255 and
        ' mode 2 send "#MACRO-CFG 5,255,2".
        If MacroID = 2 Or MacroID = 3 Then
            cmdstring_ = "#MACRO-CFG " + SuorceId.ToString + "," + MacroID.ToString + "," + Param1.ToString + "," + Param2.ToString + "," + Param3.ToString & vbCr
        ElseIf MacroID = 4 Then
            cmdstring_ = "#MACRO-CFG " + SuorceId.ToString + "," + MacroID.ToString + "," + Param1.ToString & vbCr
        ElseIf MacroID = 255 Then
            cmdstring_ = "#MACRO-CFG " + SuorceId.ToString + "," + MacroID.ToString + "," + Param1.ToString & vbCr
        End If

        Try

            If ProgressBar1.Value < ProgressBar1.Maximum Then
                ProgressBar1.Increment(1)
            End If
            Threading.Thread.Sleep(3000)
            cmdestring = connection.SendWaitResponse(cmdstring_)

            ' Success is an OK anywhere in the reply text.
            If cmdestring.Contains("OK") Then
                Return True
            Else

                Return False
            End If
        Catch ex As Exception
            WriteMacroScriptValidationFlag = False
            WriteMacroScriptErrorMessage = "Connection error - 001 (Process : SendSpecialMacroCommands)" & vbCr & "Device is not answering, please check your device connection."
            ProgressBar1.Visible = False
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Add the needed CBIN command to the given action.
    ''' </summary>
    ''' <param name="action">The action the send the commands of.</param>
    ''' <param name="actdelay">Delay time (if the given action is a deley action).</param>
    Private Function AddCbinAndBinCommandsForCommandBuff(ByVal action As BasicAction, ByVal actdelay As Double) As Byte()
        ' Output is 2 delay bytes followed by ASCII device commands; for IR and serial ports the
        ' raw command bytes sit between "[" and "]".
        Dim bufArr As Byte() = New Byte() {}
        Dim index As Integer
        Dim toggle As String = 0
        Dim mergeBytes As Byte() = New Byte() {}
        Dim delayHeader(1) As Byte
        Dim delay As Double = actdelay
        ' The delay is split like elsewhere, so 300 gives 1 and 44, and the Nothing passed by the
        ' validation gives 0 and 0.
        delayHeader(0) = CType(delay \ 256, Byte)
        delayHeader(1) = CType(delay Mod 256, Byte)
        ' Non-port actions give an empty array.
        If action.Type <> ActionType.Port Then
            Return mergeBytes
        End If

        Dim ir As PortAction = CType(action, PortAction)
        Dim isIR As Boolean = ir.PortAddress.GroupId = 1
        Dim result = GetUpdatedCommandBytesByName(New DriverManager.DriverTreeNode(ir.DriverManufacturer, ir.DriverModel, ir.DriverRevision), ir.DriversCommandName, ir.DriversCommandBytes, isIR, False)

        If ir.PortAddress.GroupId = 1 Then


            If ir.DriversCommandBytes(0) = 0 Or ir.DriversCommandBytes(0) = 1 Then
                ChangeIRCommandFormat(ir.DriversCommandBytes)
            End If
            Dim _CBIN As String = "38000"
            Dim _cBinIR As String = "33"

            ' For IR port 3 with 20 command bytes, the buffer is built in order. It holds "#CBIN
            ' ir,3,38000,33" and CR, then "#BIN ir,3,20 ", CR and "[", then the 20 bytes and "]".
            ' The length is read after the format change, so it counts the converted bytes.
            Dim strresult As String = "#CBIN ir," + ir.PortAddress.Id.ToString + "," + _CBIN + "," + _cBinIR + vbCr
            Dim resultstring As String = "#BIN ir," + ir.PortAddress.Id.ToString + "," + ir.DriversCommandBytes.Length.ToString + " " + vbCr + "["

            Dim _header As [Byte]() = System.Text.Encoding.ASCII.GetBytes(strresult + resultstring)
            mergeBytes = Me.mergeBytes(delayHeader, _header, ir.DriversCommandBytes, "IR")
        ElseIf ir.PortAddress.GroupId = 2 Then

            Dim serSettings As New DriverManager.SerialParams

            ' Searches all vendors, devices and revisions for the action's names. The last
            ' matching revision wins, and with no match the values of a new SerialParams are used.
            For Each v As DriverManager.Vendor In DriverManager.Drivers.GetInstance.Vendors


                If v.Name.Equals(ir.DriverManufacturer) Then
                    For Each dev As DriverManager.Device In v.Devices
                        If dev.Name.Equals(ir.DriverModel) Then

                            For Each rev As DriverManager.Revision In dev.Revisions
                                If rev.Name.Equals(ir.DriverRevision) Then
                                    serSettings = rev.SerialSettings
                                End If
                            Next

                        End If

                    Next
                End If

            Next

            Dim _cbinString As String = "#CBIN Uart,1," + serSettings.BaudRate.ToString + "," + serSettings.DataBits.ToString + "," + serSettings.Parity.ToString + "," + serSettings.StopBits.ToString & vbCr
            Dim _header As String = "#BIN Uart,1," + ir.DriversCommandBytes.Length.ToString + " " + vbCr + "["
            Dim _cbin As [Byte]() = System.Text.Encoding.ASCII.GetBytes(_cbinString)
            Dim _headerByte As [Byte]() = System.Text.Encoding.ASCII.GetBytes(_header)
            Dim _result As [Byte]() = System.Text.Encoding.ASCII.GetBytes(_cbinString + _header)

            mergeBytes = Me.mergeBytes(delayHeader, _result, ir.DriversCommandBytes, "RS232")
        ElseIf ir.PortAddress.GroupId = 4 Then
            Dim relayAct As String
            ' Relay: a first command byte of 0 closes, and any other value opens. For example,
            ' "#RELAY 2,Open" with CR is 14 bytes, so the buffer is 16 bytes.
            If ir.DriversCommandBytes(0) = 0 Then
                relayAct = "Close"
            Else
                relayAct = "Open"
            End If

            Dim cmdirstring As String = "#RELAY " + ir.PortAddress.Id.ToString + "," + relayAct & vbCr

            mergeBytes = Me.mergeBytes(delayHeader, System.Text.Encoding.ASCII.GetBytes(cmdirstring), Nothing, "RELAY")
            Dim response As String = System.Text.Encoding.ASCII.GetString(mergeBytes, 2, cmdirstring.Length)
            Dim k As Integer

            k = 0
        End If
        ' Port groups other than 1, 2 and 4 return an empty array.
        Return mergeBytes
    End Function
    Private Function mergeBytes(ByVal header As Byte(), ByVal byte1 As Byte(), ByVal byte2 As Byte(), ByVal type As String) As Byte()
        Dim len1, len2 As Integer
        len1 = 0
        len2 = 0
        ' The header must have at least two bytes, and byte1 must not be Nothing, because it is
        ' iterated below without a check.
        If byte1 Is Nothing Then
            len1 = 0
        Else
            len1 = byte1.Length
        End If
        If byte2 Is Nothing Then
            len2 = 0
        Else
            len2 = byte2.Length
        End If
        ' Upper bound len1 + len2 + 2 gives len1 + len2 + 3 bytes: 2 delay bytes, the data and a
        ' final "]".
        Dim ar(len1 + len2 + 2) As Byte
        Dim index As Integer = 0
        ar(0) = header(0)
        ar(1) = header(1)
        index = 2
        For Each b As Byte In byte1
            ar(index) = b
            index = index + 1
        Next
        If byte2 IsNot Nothing Then
            For Each b As Byte In byte2
                ar(index) = b
                index = index + 1
            Next
        End If
        If Not type.Contains("RELAY") Then
            Dim r As Byte() = System.Text.Encoding.ASCII.GetBytes("]")
            ar(index) = r(0)
        Else
            ' Relay buffers carry no bracket, so the array is cut to 2 + len1 + len2 bytes,
            ' dropping the spare last byte.
            Dim _len As Integer = len1 + len2
            ReDim Preserve ar(1 + _len)
        End If


        Return ar
    End Function

    Public Shared Function GetUpdatedCommandBytesByName(ByVal driver As DriverManager.DriverTreeNode, ByVal cmdname As String, ByRef bytes As Byte(), ByVal isir As Boolean, ByVal isreply As Boolean) As Integer
        ' Returns 0 and leaves bytes untouched when the driver node, its revision or the named
        ' command is missing. Otherwise it returns the command's GetBytes result, which receives
        ' the bytes by reference.
        If driver Is Nothing Then
            Return 0
        End If
        Dim cmd As DriverManager.Command
        Dim rev As DriverManager.Revision = driver.GetRevision
        If rev Is Nothing Then
            Return 0
        End If
        cmd = rev.GetCommandByName(cmdname, isir, isreply)
        If cmd Is Nothing Then
            Return 0
        End If
        Return cmd.GetBytes(bytes)
    End Function
End Class
