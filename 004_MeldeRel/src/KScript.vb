' Generates the controller configuration files from the project held by a MasterController:
' portdef.ini with one .kdr driver file per command port, main.ksc with its DRIVERS, PROGRAM,
' MACROS and TRIGGERS sections, scheduler.ini, and a per-port command summary in
' TelvilorConfForGL. PortDefIni fills the Shared ports_dictionary and sameas_dictionary. Through
' CreateKdrFile it also stores a DriverCommandAlias on each port action it writes. MainKsc reads
' both dictionaries and those aliases, so ProducePortDefIniFile must run before ProduceMainKscFile
' on the same project. Names must agree across files: the Name_Q, Name_K, Name_F and Name_T keys
' in a .kdr are the ones the script sends or looks up, and a .kdr file is named after its portdef
' section with colons turned into dashes. The controller, path, dictionaries and summary are
' Shared, so every KScript instance works on one common generation state.
Imports System.IO
Imports System.Text

Public Class KScript

    'Variables for query
    Private Const QUERY_ACTIVE_CONST As String = "QAct_"
    ''' <summary>
    ''' QAct_ above and these five prefixes are joined by GetQuerVar with the query name and port
    ''' address to name each query's script variables and timers. GetQueryCommand builds the QAct_
    ''' name by hand, so a change of spelling has to be made in both places.
    ''' </summary>
    Private Const QUERY_RETRIES_CONST As String = "QRet_"
    Private Const QUERY_TIMER_CONST As String = "QTmr_"
    Private Const QUERY_TO_RUN_CONST As String = "QRun_"
    Private Const RESP_TIMER_CONST As String = "RTmr_"
    Private Const WAIT_RESP_CONST As String = "WRsp_"
    ''' <summary>
    ''' Its text is copied into the PROGRAM section of main.ksc unchanged, followed by a line break;
    ''' being Shared, its contents are common to every instance.
    ''' </summary>
    Private Shared RegisterAlerts As New System.Text.StringBuilder()
    ''' <summary>
    ''' Per-port summary: GetCommandsPortForKdr appends one header block plus one alias line per
    ''' default command for each port whose .kdr is built, and GetTelvilorConfforGL hands out this
    ''' same builder.
    ''' </summary>
    Private Shared TelvilorConfForGL As New System.Text.StringBuilder()

#Region "Fields"
    'General fields
    Private Shared masterController As MasterController
    ''' <summary>
    ''' Maps portdef keys such as "RS232_12" to section names such as "Serial:1:2". CreatePortDefIni
    ''' replaces it with an empty list on each run. MainKsc reads it to write :DRIVERS and to find
    ''' keypad, label and switcher names by value, so it must be filled before main.ksc is built.
    ''' </summary>
    Private Shared ports_dictionary As SortedList
    ''' <summary>
    ''' One entry per device in portdef order: index 0 is -1 for the master, then each slave's
    ''' SameAsID in ControlModules order. Script generation repeats keypad, LCD and LED actions for
    ''' every slave whose entry equals the target device, using the entry's position plus one as
    ''' that slave's device number.
    ''' </summary>
    Private Shared sameas_dictionary As List(Of Integer)
    Private portdefcreator As PortDefIni
    Private mainksccreator As MainKsc
    ''' <summary>
    ''' Output folder for main.ksc, portdef.ini and the .kdr files; scheduler.ini goes under a
    ''' working folder passed in separately.
    ''' </summary>
    Private Shared _configPath As String
    Private Shared _isScriptSavingFlag As Boolean = True
    'CommandNotInDriverList - holds the commands which the drivers cannot find these command by their name in the driver file
    Private _CommandNotInDriverList As List(Of String)
    ''' <summary>
    ''' Filled while main.ksc is generated, one message per table command that GetTableUseIndex
    ''' cannot locate in its driver. Messages are kept distinct. The list is created only when the
    ''' first message arrives, so it can still be Nothing when every command was found.
    ''' </summary>
    Public Property CommandNotInDriverList() As List(Of String)
        Get
            Return _CommandNotInDriverList
        End Get
        Set(ByVal value As List(Of String))
            _CommandNotInDriverList = value
        End Set
    End Property

#End Region
    Private Enum ElementType
        Keypad
        IR
        Serial
        Relay
        Switcher
        Power_Amp
        LCD
        Knob
    End Enum

    Private Enum ButtonState
        State_On = 0
        State_Off = 1
        State_Blink_1 = 2
        State_Blink_2 = 3
    End Enum

    ''' <summary>
    ''' Indexed by the ButtonState value passed to GetSet_Button_ColorSub: 0 gives "On", 1 "Off", 2
    ''' "Blink 2" and 3 "Blink 1"; an index outside 0 to 3 raises IndexOutOfRangeException.
    ''' </summary>
    Private Shared ButtonStateName() As String = {"On", "Off", "Blink 2", "Blink 1"}

    ''' <summary>
    ''' masterController, _configPath, TelvilorConfForGL and the port dictionaries are Shared.
    ''' Constructing a second KScript points every existing instance at the new controller and path,
    ''' and empties the summary.
    ''' </summary>
    Public Sub New(ByVal master As MasterController, ByVal configpath As String, Optional ByVal scriptsavingfile As Boolean = False)
        masterController = master
        _configPath = configpath
        ' Both helpers keep this instance as their parent: PortDefIni calls CreateKdrFile through
        ' it and MainKsc records missing table commands in its CommandNotInDriverList.
        portdefcreator = New PortDefIni(Me)
        mainksccreator = New MainKsc(Me)
        TelvilorConfForGL = New StringBuilder()
        _isScriptSavingFlag = scriptsavingfile
    End Sub


    ''' <summary>
    ''' Returns the live Shared builder, not a copy, so its contents cover every .kdr built since
    ''' the last KScript was constructed.
    ''' </summary>
    Public Function GetTelvilorConfforGL() As StringBuilder
        Return TelvilorConfForGL
    End Function 'GetTelvilorConfforGL

    ''' <summary>
    ''' Builds the four script sections and overwrites main.ksc. It reads ports_dictionary and the
    ''' DriverCommandAlias values that ProducePortDefIniFile sets, so that call has to come first.
    ''' VB strings have no escape sequences, so the written and returned path holds two backslashes
    ''' before the file name.
    ''' </summary>
    Public Function ProduceMainKscFile() As String
        Dim sb As StringBuilder
        sb = mainksccreator.CreateMainKsc()
        System.IO.File.WriteAllText(_configPath + "\\main.ksc", sb.ToString())

        Return _configPath + "\\main.ksc"
    End Function

    ''' <summary>
    ''' Writes &lt;workingdir&gt;\GL\scheduler.ini only when at least one schedule trigger produced
    ''' text. The path is returned either way, so a returned path does not prove the file was
    ''' written by this call.
    ''' </summary>
    Public Function ProduceSchedulerIniFile(ByVal workingdir As String) As String
        Dim sb As StringBuilder
        sb = GetSchdeulerScript()
        If Not String.IsNullOrEmpty(sb.ToString()) Then
            Dim fl As String() = {"scheduler.ini"}
            IO.File.WriteAllText(workingdir + "\GL\scheduler.ini", sb.ToString())
        End If
        Return workingdir + "\GL\scheduler.ini"
    End Function

    ''' <summary>
    ''' Runs the portdef generation, which also writes one .kdr per command port and rebuilds the
    ''' Shared dictionaries. The returned array names every file recorded so far by this PortDefIni,
    ''' with portdef.ini last after a first call.
    ''' </summary>
    Public Function ProducePortDefIniFile() As String()
        Return portdefcreator.CreatePortDefIni()
    End Function

    ''' <summary>
    ''' Each schedule trigger becomes a "[MacroName]" section preceded by a blank line, followed by
    ''' one ScheduleScriptString line per schedule; with no schedule triggers the builder stays
    ''' empty. The section name matches the MACRO_START name GetMacrosSection writes. Example: a
    ''' trigger named Morning with two schedules gives a blank line, "[Morning]" and two schedule
    ''' lines.
    ''' </summary>
    Private Function GetSchdeulerScript() As StringBuilder
        Dim sb As New StringBuilder()
        Dim filepath As String = ""
        ' Cleared as a side effect of every scheduler build.
        Globals.MacroSchedulerTxtFile = ""
        For Each trg As BasicTrigger In masterController.Triggers.Triggers
            If trg.Type = TriggerType.Schedule Then
                Dim schedulertrigger As ScheduleTrigger = CType(trg, ScheduleTrigger)
                sb.Append(vbCrLf + "[" + schedulertrigger.MacroName + "]" + vbCrLf)
                For Each schedule As ScheduleTask In schedulertrigger.Schedules
                    sb.Append(schedule.ScheduleScriptString() + vbCrLf)
                Next
            End If
        Next
        Return sb
    End Function

    ''' <summary>
    ''' Overwrites FullPath with strData using StreamWriter's default UTF-8 encoding. The result is
    ''' True only after both the write and the close finished; any exception yields False.
    ''' </summary>
    Public Function SaveTextToFile(ByVal strData As String, ByVal FullPath As String, Optional ByVal ErrInfo As String = "") As Boolean
        Dim bAns As Boolean = False
        Dim objReader As IO.StreamWriter
        Try
            objReader = New IO.StreamWriter(FullPath)
            objReader.Write(strData)
            objReader.Close()
            bAns = True
        Catch Ex As Exception
            ErrInfo = Ex.Message

        End Try
        Return bAns
    End Function
    ''' <summary>
    ''' Builds the text of one port's .kdr driver file; DevType becomes DEV-TYPE. Sections follow
    ''' this order: driver details, port settings, query identifiers, formats and tables, monitored
    ''' replies, then the command list with query commands, port-action commands, table commands and
    ''' the driver's default commands. Aliases share one counter: with two queries and one monitored
    ''' reply, the reply is "&lt;port&gt;_Command_3" and the first port action
    ''' "&lt;port&gt;_Command_4". With nothing counted and no driver or an empty vendor, the result
    ''' is only "No Commands", which GetPortForPortDefIni tests for.
    ''' </summary>
    Public Function CreateKdrFile(ByVal fileName As String, ByVal DevType As String, _
                                  ByVal currentPort As GeneralPort, _
                                  ByVal HeaderSectionString As String) As System.Text.StringBuilder

        Dim Baud_Rate As String
        Dim Data_Bits As String
        Dim Stop_Bits As String
        Dim Parity As String

        ' Alias prefix: PortType name, underscore, then MachineId and Id run together, so an RS232
        ' port with MachineId 1 and Id 2 gives "RS232_12".
        Dim portname = System.Enum.GetName(GetType(PortsInfo.PortType), currentPort.PortType) & "_" & currentPort.PortAddress.MachineId & currentPort.PortAddress.Id

        ' Header for serial, IR and Ethernet ports; other port types get neither this header nor a
        ' settings section.
        Dim TempString = vbCrLf & "[Driver Details]" & vbCrLf & "DRV-FILE-FORMAT=10" & vbCrLf & _
                         "DEV-MFG=Telvilor" & vbCrLf & "DEV-TYPE=" & DevType & vbCrLf & "DEV-REV=A" & vbCrLf

        Dim srLSerStngsIdntfr = "[Serial Settings]" & vbCrLf
        Dim srLFlowCntrl = "Flow Control=None"
        Dim srLSerCmdIdntfr = "[Serial Commands]"
        Dim srLSerCmdRepIdntfr = "[SerialReplies Commands]"
        Dim srLIrStngsIdntfr = "[IR Settings]" & vbCrLf
        Dim srLIrCmdIdntfr = "[IR Commands]"
        Dim srLIrCarrier = "Carrier=38000"
        Dim srLIrDuty = "Duty=1/3"

        'This counter is for counting all commands and queries that are in the kdr
        Dim indexcounter As Integer = 0
        'This counter is for counting the table commands
        Dim tableCmdsCount As Integer = 0
        Dim numOfCmds As Integer
        Dim commands As New List(Of String)

        Dim tempStringBuilder As New StringBuilder

        ' RS232 and RS485 share one serial section, whose values are the ToString text of the
        ' SerPort properties.
        If currentPort.PortType = PortsInfo.PortType.RS232 _
        Or currentPort.PortType = PortsInfo.PortType.RS485 Then

            Dim Serial As SerPort = CType(currentPort, SerPort)
            Baud_Rate = "Baud Rate=" & Serial.Properties.BaudRate.ToString()
            Data_Bits = "Data Bits=" & Serial.Properties.DataBits.ToString()
            Parity = "Parity=" & Serial.Properties.Parity.ToString()
            Stop_Bits = "Stop Bits=" & Serial.Properties.StopBits.ToString()

            tempStringBuilder.Append(TempString & vbCrLf & srLSerStngsIdntfr & _
                                    Baud_Rate & vbCrLf & _
                                    Data_Bits & vbCrLf & _
                                    Parity & vbCrLf & _
                                    Stop_Bits & vbCrLf & _
                                     srLFlowCntrl & vbCrLf)

        End If


        ' IR ports get the fixed carrier and duty lines held in srLIrCarrier and srLIrDuty.
        If currentPort.PortType = PortsInfo.PortType.IR Then
            tempStringBuilder.Append(TempString & vbCrLf & srLIrStngsIdntfr & _
                                     srLIrCarrier & vbCrLf & _
                                     srLIrDuty & vbCrLf)
        End If
        If currentPort.PortType = PortsInfo.PortType.Ethernet Then
            tempStringBuilder.Append(TempString & vbCrLf)
        End If

        ' Collects the "Name_Q=" query command lines. They are placed after the [Serial Commands]
        ' header, which is where the script's Send_Command(port,"Name_Q") finds them.
        Dim sb As New StringBuilder

        If currentPort.PortType = PortsInfo.PortType.RS232 _
           Or currentPort.PortType = PortsInfo.PortType.RS485 _
           Or currentPort.PortType = PortsInfo.PortType.Ethernet Then

            Dim triggers As New List(Of QueryTrigger)
            ' Each returned trigger stands for one query on this port. Its driver query is fetched
            ' by manufacturer, model and revision; a trigger whose driver revision cannot be found
            ' adds no query to any section below.
            masterController.Triggers.GetQueryTriggersByPortPerQuery(currentPort.PortAddress, triggers)

            If Not IsNothing(triggers) Then
                If triggers.Count > 0 Then
                    Dim driverquerys As New List(Of DriverManager.Query) ' list of the queries already defined in the driver
                    For Each trigger As QueryTrigger In triggers

                        Dim driver As New DriverManager.DriverTreeNode(trigger.PortAction.DriverManufacturer, _
                                                                trigger.PortAction.DriverModel, _
                                                                trigger.PortAction.DriverRevision)
                        If driver IsNot Nothing Then
                            Dim revision As DriverManager.Revision = driver.GetRevision()
                            If revision IsNot Nothing Then
                                driverquerys.Add(revision.GetQuery(trigger.PortAction.QueryName))
                            End If
                        End If


                    Next
                    Dim my_image_ID As String = ""
                    Dim strline As String
                    For Each query As DriverManager.Query In driverquerys

                        ' Queries advance indexcounter too, so the command aliases that follow are
                        ' numbered after them.
                        indexcounter += 1
                        my_image_ID = MainKsc.GetQueryToCmsName(query.QueryName)
                        ' The key carries the "_Q" suffix from GetQueryToCmsName, and the value is
                        ' the query command as rendered by CommandDataStringInDec.
                        strline = my_image_ID & "=" & DriverManager.QueryDetails.CommandDataStringInDec(query.QueryCommand, True)
                        sb.Append(vbCrLf & strline)

                    Next

                    'create the query identifiers
                    tempStringBuilder.Append(vbCrLf & vbCrLf & "[Query_Indetifier]")

                    ' Identifier lines ("Name_K") are written only for queries without a reply
                    ' time limit. The script loads such a line into ArrayContain_<name> with
                    ' get_ini_array and recognises the reply with Array_Contains, so these queries
                    ' need a non-empty reply, and generation stops with an exception when it has
                    ' none. Queries with a time limit recognise their reply through the wait flag
                    ' and get no identifier.
                    For Each query As DriverManager.Query In driverquerys
                        'Here I check if do this query by CMS with or without reply waiting time
                        If query.MaxAllowedTimeInterval <= 0 Then
                            'If no, then make his reply empty, to not interface with a similar query without waiting time
                            If Not query.QueryReply.Replace("""", String.Empty) = String.Empty Then
                                my_image_ID = MainKsc.GetQueryToIdentifierVar(query.QueryName)
                                strline = my_image_ID & "=" & DriverManager.QueryDetails.CommandDataStringInDec(query.QueryReply, True)
                                tempStringBuilder.Append(vbCrLf & strline)
                            Else
                                Throw New Exception("Reply of query " & query.QueryName & " is empty. Its not valid since 'Reply must contain' option is chosen")
                            End If
                        End If
                    Next

                    'create formats
                    tempStringBuilder.Append(vbCrLf & vbCrLf & "[Query_Formats]")

                    ' One "Name_F" format line per query, read by Value_By_Format or
                    ' Array_By_Format in the generated script.
                    For Each query As DriverManager.Query In driverquerys
                        my_image_ID = MainKsc.GetQueryToFormatsVar(query.QueryName)
                        strline = my_image_ID & "=" & DriverManager.QueryDetails.generateQueryString(query.QueryFormat)
                        tempStringBuilder.Append(vbCrLf & strline)
                    Next

                    'create Tables
                    For Each query As DriverManager.Query In driverquerys
                        ' One "[Name_T]" section per query with the expected results of this
                        ' query's triggers. Comm-error and no-match triggers carry no result to
                        ' match and are left out. The script reads this section with
                        ' Key_from_Rules or Key_from_Table and compares TableResult with ResultID
                        ' + 1.
                        tempStringBuilder.Append(vbCrLf & vbCrLf & "[" & MainKsc.GetQueryToTableVar(query.QueryName) & "]")
                        Dim list As New List(Of Integer)
                        Dim nameTriggers As New List(Of QueryTrigger)
                        masterController.Triggers.GetQueryTriggersByPortAndName(currentPort.PortAddress, query.QueryName, nameTriggers)
                        For Each trig As QueryTrigger In nameTriggers
                            If trig.IsCommErr = False And trig.IsNoMatch = False Then
                                list.Add(trig.ResultID)
                            End If
                        Next
                        strline = DriverManager.QueryDetails.getExpectedResultKdrString(query, list)
                        tempStringBuilder.Append(vbCrLf & strline)
                    Next
                End If
            End If
        End If

        ' Monitored replies: each one takes the next alias number and its reply bytes, fetched
        ' with isreply True, under [SerialReplies Commands]. The alias is stored on the trigger's
        ' PortAction whether or not bytes are found.
        If currentPort.PortType = PortsInfo.PortType.RS232 _
            Or currentPort.PortType = PortsInfo.PortType.RS485 _
            Or currentPort.PortType = PortsInfo.PortType.Ethernet Then

            Dim triggers As New List(Of MonitorEventsTrigger)()
            masterController.Triggers.GetMonitorEventsTriggersByPort(currentPort.PortAddress, triggers)

            If triggers.Count > 0 Then

                tempStringBuilder.Append(vbCrLf & vbCrLf & srLSerCmdRepIdntfr)

                For Each currentTrigger As MonitorEventsTrigger In triggers
                    Dim p As PortAction = currentTrigger.PortAction
                    indexcounter += 1
                    Dim Alias_Name = portname + "_Command_" + indexcounter.ToString
                    p.DriverCommandAlias = Alias_Name
                    numOfCmds = GetUpdatedCommandBytesByName(New DriverManager.DriverTreeNode(p.DriverManufacturer, _
                                                                                             p.DriverModel, _
                                                                                             p.DriverRevision), _
                                                             p.DriversCommandName, _
                                                             p.DriversCommandBytes, False, True)


                    ' A reply without bytes writes no line but has already used its alias number,
                    ' so numbering can skip.
                    If Not IsNothing(p.DriversCommandBytes()) Then
                        If p.DriversCommandBytes.Length > 0 Then
                            ' For IR, a command whose BytesVectorToDecimal text reaches 2000
                            ' characters is left out. When the first byte is 0 or 1 the bytes pass
                            ' through ChangeIRCommandFormat before being written; any other first
                            ' byte is written unchanged.
                            If currentPort.PortType = PortsInfo.PortType.IR Then
                                'in case we send IR command in the new format
                                If Globals.BytesVectorToDecimal(p.DriversCommandBytes).Length < 2000 Then
                                    If Not (p.DriversCommandBytes(0) = 0) And Not (p.DriversCommandBytes(0) = 1) Then 'For the old format
                                        Dim line = Alias_Name & "=" & Globals.BytesVectorToDecimal(p.DriversCommandBytes)
                                        tempStringBuilder.Append(vbCrLf & line)
                                    Else
                                        ChangeIRCommandFormat(p.DriversCommandBytes)
                                        Dim line = Alias_Name & "=" & Globals.BytesVectorToDecimal(p.DriversCommandBytes)
                                        tempStringBuilder.Append(vbCrLf & line)
                                    End If
                                End If
                            Else
                                Dim line = Alias_Name & "=" & Globals.BytesVectorToDecimal(p.DriversCommandBytes)
                                tempStringBuilder.Append(vbCrLf & line)
                            End If
                        End If
                    End If

                Next
            End If
        End If

        ' Command header by port type: RS232, RS485 and Ethernet get [Serial Commands], IR gets
        ' [IR Commands].
        If currentPort.PortType = PortsInfo.PortType.RS232 _
              Or currentPort.PortType = PortsInfo.PortType.RS485 _
              Or currentPort.PortType = PortsInfo.PortType.Ethernet Then

            tempStringBuilder.Append(vbCrLf & vbCrLf & srLSerCmdIdntfr)

        End If
        If currentPort.PortType = PortsInfo.PortType.IR Then
            tempStringBuilder.Append(vbCrLf & vbCrLf & srLIrCmdIdntfr)
        End If

        'Query commands
        tempStringBuilder.Append(sb)

        ' Walks every trigger of the project, not only this port's, and takes the port and table
        ' actions aimed at this port's address. Each matching port action gets the next alias
        ' number stored as DriverCommandAlias, which GetActionScript later emits as
        ' Send_Command(port,"alias"). The alias is stored even when the driver lacks the command
        ' and no line is written.
        For Each trigg As BasicTrigger In masterController.Triggers.Triggers
            For Each action As BasicAction In trigg.GetActionList()
                If action.Type = ActionType.Port Then
                    Dim portaction As PortAction = CType(action, PortAction)
                    If portaction.PortAddress.Equals(currentPort.PortAddress) Then
                        Dim alias_name As String

                        indexcounter += 1
                        alias_name = portname + "_Command_" + indexcounter.ToString
                        portaction.DriverCommandAlias = alias_name
                        ' GroupId 1 makes GetCommandByName look up the IR form of the command.
                        Dim isir As Boolean = (portaction.PortAddress.GroupId = 1)
                        numOfCmds = GetUpdatedCommandBytesByName(New DriverManager.DriverTreeNode(portaction.DriverManufacturer, _
                                                                                                 portaction.DriverModel, _
                                                                                                 portaction.DriverRevision), _
                                                                 portaction.DriversCommandName, _
                                                                 portaction.DriversCommandBytes, isir, False)

                        ' GetUpdatedCommandBytesByName returns 0 when driver, revision or command
                        ' is missing, so only commands found in the driver produce a line.
                        If Not numOfCmds <= 0 Then
                            ' Same IR length and first-byte rule as for monitored replies.
                            If currentPort.PortType = PortsInfo.PortType.IR Then
                                If Globals.BytesVectorToDecimal(portaction.DriversCommandBytes).Length < 2000 Then
                                    If Not (portaction.DriversCommandBytes(0) = 0) And Not (portaction.DriversCommandBytes(0) = 1) Then 'For the old format
                                        Dim line = alias_name & "=" & Globals.BytesVectorToDecimal(portaction.DriversCommandBytes)
                                        tempStringBuilder.Append(vbCrLf & line)
                                    Else
                                        ChangeIRCommandFormat(portaction.DriversCommandBytes)
                                        Dim line = alias_name & "=" & Globals.BytesVectorToDecimal(portaction.DriversCommandBytes)
                                        tempStringBuilder.Append(vbCrLf & line)
                                    End If
                                End If
                            Else
                                Dim line = alias_name & "=" & Globals.BytesVectorToDecimal(portaction.DriversCommandBytes)
                                tempStringBuilder.Append(vbCrLf & line)
                            End If
                        End If
                    End If


                ElseIf action.Type = ActionType.Table Then
                    ' Loads the table's commands into CommandList, which GetTriggerScript later
                    ' uses as the clamp bound and GetLedActionFromTable for LED ranges. When the
                    ' revision is missing the list keeps whatever it held before.
                    Dim tableaction As TableAction = CType(action, TableAction)
                    If tableaction.PortAddress.Equals(currentPort.PortAddress) Then
                        Dim tableIndex As Integer = 0
                        Dim tableDriver As New DriverManager.DriverTreeNode(tableaction.DriverManufacturer, _
                                                                           tableaction.DriverModel, _
                                                                           tableaction.DriverRevision)
                        Dim tableRevision As DriverManager.Revision = tableDriver.GetRevision()
                        If tableRevision IsNot Nothing Then
                            tableaction.CommandList = tableDriver.GetRevision().GetTableCommands(tableaction.DriversTableName, False)
                        End If
                        For Each cmd As DriverManager.Command In tableaction.CommandList
                            Dim cmdName As String = tableaction.DriversTableName & "_" & tableIndex.ToString()
                            ' tableIndex advances only for written commands, so the lines are
                            ' numbered 0, 1, 2 across usable commands. The Contains check keeps a
                            ' table used by several actions from being written twice. It matches
                            ' the whole name at the start of a line.
                            If Not cmd.IsEmpty() AndAlso cmd.CommandTableUse AndAlso Not tempStringBuilder.ToString().Contains(vbCrLf & cmdName & "=") Then
                                tableCmdsCount += 1
                                tableIndex += 1
                                Dim line = cmdName & "=" & cmd.GetBytesDisplayAsDecimal()
                                tempStringBuilder.Append(vbCrLf & line)
                            End If
                        Next
                    End If
                End If

            Next
        Next

        ' Nothing was counted: no queries, replies, port actions or table lines. Without a driver
        ' node, or with an empty vendor, the whole text including the header is replaced by "No
        ' Commands"; otherwise the driver's default commands are appended.
        If indexcounter = 0 And tableCmdsCount = 0 Then
            Dim driverNode As DriverManager.DriverTreeNode = currentPort.DriverTreeNode
            If driverNode Is Nothing Then
                Dim sb1 As New StringBuilder()
                tempStringBuilder = sb1.Append("No Commands")
                Return tempStringBuilder
            ElseIf driverNode.strVendor = "" Then
                Dim sb1 As New StringBuilder()
                tempStringBuilder = sb1.Append("No Commands")
                Return tempStringBuilder
            End If

            tempStringBuilder.Append(GetCommandsPortForKdr(currentPort, HeaderSectionString))
        Else
            Dim strHold As String
            ''' String will hold currently copied Baud_Rate, Data_Bits, Parity, Stop_Bits, FlowControl, 
            ''' Carrier and Duty
            strHold = tempStringBuilder.ToString

            ' With commands present the defaults follow one extra line break.
            ' GetCommandsPortForKdr returns Nothing when the revision is missing, and then only
            ' that line break is appended.
            tempStringBuilder.Append(vbCrLf & GetCommandsPortForKdr(currentPort, HeaderSectionString))
        End If


        Return tempStringBuilder
    End Function

    ''' <summary>
    ''' Looks the command up by name in the driver's revision, choosing the IR or reply form through
    ''' isir and isreply, and lets Command.GetBytes fill bytes through the ByRef argument. For a
    ''' missing driver, revision or command the result is 0 and bytes is left as it was.
    ''' </summary>
    Public Shared Function GetUpdatedCommandBytesByName(ByVal driver As DriverManager.DriverTreeNode, ByVal cmdname As String, _
                                                         ByRef bytes As Byte(), ByVal isir As Boolean, ByVal isreply As Boolean) As Integer
        If driver Is Nothing Then
            Return 0
        End If
        Dim command As DriverManager.Command
        Dim r As DriverManager.Revision = driver.GetRevision()
        If r Is Nothing Then
            Return 0
        End If
        command = r.GetCommandByName(cmdname, isir, isreply)
        If command IsNot Nothing Then
            Return command.GetBytes(bytes)
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Returns the driver's default commands for the kdr. As a side effect it appends one block per
    ''' port to TelvilorConfForGL, so calling it twice for a port duplicates that block. Without a
    ''' driver or revision it returns Nothing, and appending that adds nothing.
    ''' </summary>
    Public Shared Function GetCommandsPortForKdr(ByVal currentPort As GeneralPort, ByVal HeaderSectionString As String) As String

        Dim driverNode As DriverManager.DriverTreeNode = currentPort.DriverTreeNode
        If driverNode Is Nothing Then
            Return Nothing
        End If
        ' Same prefix shape as the aliases in CreateKdrFile, for example "RS232_12".
        Dim my_pawrt_ID = System.Enum.GetName(GetType(PortsInfo.PortType), currentPort.PortType) & "_" & _
                          currentPort.PortAddress.MachineId & currentPort.PortAddress.Id

        Dim PowerStatus_Q As String = "__POWER_STATUS_Q="
        Dim LampHours_Q As String = "__LAMP_HOURS_Q="
        Dim PowerStatus_F As String = "__POWER_STATUS_F="
        Dim LampHours_F As String = "__LAMP_HOURS_F="
        Dim index_global As Integer = 1
        Dim strline As String
        Dim KDRsb As New System.Text.StringBuilder() 'The data in KCONFIG BBB & CMS form
        Dim revision As DriverManager.Revision = driverNode.GetRevision()

        If revision Is Nothing Then
            Return Nothing
        End If

        Dim sb As New StringBuilder()
        Dim listOfCommands As List(Of DriverManager.Command) = revision.GetCommands()

        ' Counts every command of the revision, including ones skipped for having no bytes, so
        ' default aliases keep the command's position: with three commands where the second has no
        ' bytes, the names end in _Default_Cmd_1 and _Default_Cmd_3.
        Dim index_default As Integer = 0
        Dim Alias_Name As String = ""
        Dim strlineUserPortDidription As String = "User Port Description=" & currentPort.Description & vbCrLf
        Dim strlineDefaultPortDidription As String = "Default Port Description=" & currentPort.Description & vbCrLf
        Dim String1 As String = "Driver Name=" & driverNode.strVendor & " " & driverNode.strDevice & " " & driverNode.strRevision & vbCrLf
        Dim String2 As String = ""
        Dim IsPowerQuery As String = "IsPowerQuery=False" & vbCrLf
        Dim IsLampQuery As String = "IsLampQuery=False" & vbCrLf
        Dim Device_On_Command As String = "Device_On_Command=N/A" & vbCrLf
        Dim Device_Off_Command As String = "Device_Off_Command=N/A" & vbCrLf


        'Adding MainDisplay to kcf
        String2 = "Main Display=" + currentPort.MainDisplay.ToString()
        ' IsPowerQuery and IsLampQuery become True when a query trigger on this port uses a query
        ' named exactly "Power" or "LampHour"; the lamp case also adds MaxLampHour when the driver
        ' revision has that query.
        If currentPort.PortType = PortsInfo.PortType.RS232 _
           Or currentPort.PortType = PortsInfo.PortType.RS485 _
           Or currentPort.PortType = PortsInfo.PortType.Ethernet Then

            Dim triggers As New List(Of QueryTrigger)
            masterController.Triggers.GetQueryTriggersByPortPerQuery(currentPort.PortAddress, triggers)

            If Not IsNothing(triggers) Then
                If triggers.Count > 0 Then
                    For Each trg As QueryTrigger In triggers
                        If trg.PortAction.QueryName = "Power" Then
                            IsPowerQuery = "IsPowerQuery=True" & vbCrLf
                        End If

                        If trg.PortAction.QueryName = "LampHour" Then
                            IsLampQuery = "IsLampQuery=True" & vbCrLf
                            Dim query = revision.GetQuery("LampHour")
                            If Not query Is Nothing Then
                                IsLampQuery += "MaxLampHour=" & query._maxLampHour & vbCrLf
                            End If
                        End If
                    Next
                End If
            End If
        End If
        ' Header block for this port in the summary: the section name passed in by PortDefIni, the
        ' main display flag, the port description twice, the driver name, fixed N/A on and off
        ' commands, and the two query flags.
        TelvilorConfForGL.Append(vbCrLf & HeaderSectionString & vbCrLf & String2 & vbCrLf & strlineDefaultPortDidription _
                                    & strlineUserPortDidription & String1 & Device_On_Command & _
                               Device_Off_Command & IsPowerQuery & IsLampQuery & vbCrLf & sb.ToString())
        For Each cmdTemp As DriverManager.Command In listOfCommands
            index_default += 1
            If Not cmdTemp.Bytes Is Nothing Then
                If cmdTemp.Bytes.Length > 0 Then
                    ' Same IR length and first-byte rule as in CreateKdrFile; the conversion works
                    ' on cmdTemp.Bytes, the array the decimal text is then read from.
                    If currentPort.PortType = PortsInfo.PortType.IR Then
                        'in case we send IR command in the new format
                        If cmdTemp.GetBytesDisplayAsDecimal().Length < 2000 Then
                            If Not (cmdTemp.Bytes(0) = 0) And Not (cmdTemp.Bytes(0) = 1) Then 'For the old format
                                Alias_Name = my_pawrt_ID & "_Default_Cmd_" & index_default.ToString
                                strline = Alias_Name & "=" & cmdTemp.GetBytesDisplayAsDecimal()
                                KDRsb.Append(vbCrLf & strline)
                            Else
                                ChangeIRCommandFormat(cmdTemp.Bytes)
                                Alias_Name = my_pawrt_ID & "_Default_Cmd_" & index_default.ToString
                                strline = Alias_Name & "=" & cmdTemp.GetBytesDisplayAsDecimal()
                                KDRsb.Append(vbCrLf & strline)
                            End If
                        End If
                    Else
                        Alias_Name = my_pawrt_ID & "_Default_Cmd_" & index_default.ToString
                        strline = Alias_Name & "=" & cmdTemp.GetBytesDisplayAsDecimal()
                        KDRsb.Append(vbCrLf & strline)
                    End If

                    ' Each written default command also gets a summary line "alias=Description",
                    ' with ",group" added when the commands tree places that description in a
                    ' group.
                    Dim commandGroup As String = DriverManager.Drivers.GetInstance().GetCommandsTreeXml().GetCommandGroupByCommandName(cmdTemp.Description)
                    If Not String.IsNullOrEmpty(commandGroup) Then
                        Dim confLine As String = Alias_Name & "=" & cmdTemp.Description & "," & commandGroup
                        TelvilorConfForGL.Append(vbCrLf & confLine)
                    Else
                        Dim confLine As String = Alias_Name & "=" & cmdTemp.Description
                        TelvilorConfForGL.Append(vbCrLf & confLine)
                    End If
                End If
            End If
        Next

        TelvilorConfForGL.Append(vbCrLf & vbCrLf)

        ' A [GENERAL_SETTINGS] block with Max Lamp Hour is added to the .kdr text once for each
        ' LampHour trigger found on the port.
        If currentPort.PortType = PortsInfo.PortType.RS232 _
           Or currentPort.PortType = PortsInfo.PortType.RS485 _
           Or currentPort.PortType = PortsInfo.PortType.Ethernet Then
            Dim triggers As New List(Of QueryTrigger)
            masterController.Triggers.GetQueryTriggersByPortPerQuery(currentPort.PortAddress, triggers)

            If Not IsNothing(triggers) Then
                If triggers.Count > 0 Then
                    For Each trg As QueryTrigger In triggers
                        If trg.PortAction.QueryName = "LampHour" Then
                            Dim query = revision.GetQuery("LampHour")
                            If Not query Is Nothing Then
                                KDRsb.Append(vbCrLf + vbCrLf + "[GENERAL_SETTINGS]" + vbCrLf + "Max Lamp Hour=" + query._maxLampHour + vbCrLf)
                            End If
                        End If
                    Next

                End If
            End If
        End If
        Return KDRsb.ToString()

    End Function ' GetCommandsPortForKdr

    'converts an IR command from the old format into the new format
    Private Shared Sub ChangeIRCommandFormat(ByRef IRCommandInTheOldFormat As Byte())
        Dim firstByte As Integer
        Dim duration As Integer
        Dim longCount As Integer = 0
        Dim newIndex As Integer = 0
        Dim newFormat As Byte()
        Dim i As Integer

        ' Bytes above 63 each grow into three output bytes, so the count sizes the new array with
        ' upper bound Length - 3 + 2 * longCount; the loop skips the first and last input bytes
        ' and the surplus is trimmed later. Example {a, 10, 100, b} with a and b at most 63: 10
        ' becomes 40, and 100 becomes 255, 1, 144 because 100 * 4 = 400 = 1 * 256 + 144, giving
        ' {40, 255, 1, 144}.
        For Each byteVal As Byte In IRCommandInTheOldFormat
            If byteVal > 63 Then
                longCount += 1
            End If
        Next
        newFormat = New Byte(IRCommandInTheOldFormat.Length - 3 + longCount * 2) {}
        Try
            For i = 1 To IRCommandInTheOldFormat.Length - 2
                If IRCommandInTheOldFormat(i) > 63 Then
                    ' A 255 byte consumes the next byte as well: duration = (255 + next) * 4,
                    ' written as 255 then the high and low byte, and i += 1 makes the loop skip
                    ' the consumed byte. Example 255 followed by 45: (255 + 45) * 4 = 1200 = 4 *
                    ' 256 + 176, giving 255, 4, 176.
                    If IRCommandInTheOldFormat(i) = 255 Then
                        firstByte = IRCommandInTheOldFormat(i)
                        duration = firstByte + IRCommandInTheOldFormat(i + 1)
                        duration = duration * 4
                        newFormat(newIndex) = 255
                        newFormat(newIndex + 1) = CByte(duration \ 256)
                        newFormat(newIndex + 2) = CByte(duration Mod 256)
                        i += 1
                    Else
                        duration = IRCommandInTheOldFormat(i)
                        duration = duration * 4
                        newFormat(newIndex) = 255
                        newFormat(newIndex + 1) = CByte(duration \ 256)
                        newFormat(newIndex + 2) = CByte(duration Mod 256)
                    End If
                    newIndex += 3
                Else
                    ' Other values are scaled by 4 into one byte; a value of at most 63 gives at
                    ' most 252, so CByte cannot overflow.
                    newFormat(newIndex) = CByte(IRCommandInTheOldFormat(i) * 4)
                    newIndex += 1
                End If
            Next
            ' Trims the unused tail. The caller's array is replaced only after the loop completes,
            ' so if anything throws, the empty catch leaves the input bytes unchanged.
            ReDim Preserve newFormat(newIndex - 1)
            IRCommandInTheOldFormat = newFormat
        Catch ex As Exception
        End Try
    End Sub

    '--------------------------------------------------------
    '++++++++++++ new inner classe for PORTDEF.INI+++++++++++
    '+++++++++++++++++FROM June 2011++++++++++++++++++++++++
    '--------------------------------------------------------

#Region "Inner Class PortDefIni"
    ''' <summary>
    ''' Builds portdef.ini: one section per active port, keypad, switcher, power amp, label, knob
    ''' and IR-In input of the master and of each slave, then the KNET and alert blocks. Each
    ''' section is registered in ports_dictionary, driver ports get their .kdr through the parent's
    ''' CreateKdrFile, and every written file is recorded in _kdrfilenames.
    ''' </summary>
    Private Class PortDefIni

        'hold a reference to the Telvilor Parent
        Private _parent As KScript
        ''' <summary>
        ''' Accumulates across CreatePortDefIni calls on this instance and is returned as the list
        ''' of written files.
        ''' </summary>
        Private _kdrfilenames As New List(Of String)
        Public Sub New(ByVal parent As KScript)
            _parent = parent
        End Sub 'New

        ''' <summary>
        ''' The master is handled first with device number 1, then -1 is added to sameas_dictionary
        ''' before the slaves add their SameAsID, so a slave's position in that list equals its
        ''' position among the devices; later slaves use their own ID as device number. A duplicate
        ''' key makes SortedList.Add throw ArgumentException, which ends generation before
        ''' portdef.ini is written.
        ''' </summary>
        Public Function CreatePortDefIni() As String()


            Dim finalFileData As New System.Text.StringBuilder
            finalFileData.Append(vbCrLf)

            'variables for for-loops
            Dim masterIndex As Integer = 1 'slavesStartIndex
            Dim ircounter As Integer = 1
            Dim portIndex As Integer = -1

            ports_dictionary = New SortedList  'Creating a new empty sortedList
            sameas_dictionary = New List(Of Integer) 'Creating a new empty sortedList

            '*** Master Device data ***************************************************

            'ADD ALL RS232/485 PORTS -------------------------------------------------------------------
            Dim portAddName As String
            ' Master Ethernet ports with Protocol -1 are neither registered nor written. Other
            ' ports go to AddPortToPortsDictionary, which returns an empty name for types it does
            ' not know, and those are skipped too.
            For Each port As GeneralPort In masterController.Ports
                portIndex = port.PortAddress.Id
                portAddName = String.Empty

                'check if an ethernet port is active. The properties need to be != than -1
                If TypeOf port Is EthernetPort Then
                    Dim etherPort As EthernetPort = CType(port, EthernetPort)
                    If Not etherPort.Properties.Protocol = -1 Then
                        portAddName = AddPortToPortsDictionary(port, masterIndex, portIndex)
                    End If
                Else
                    portAddName = AddPortToPortsDictionary(port, masterIndex, portIndex)
                End If

                ' ADIO, Ethernet and the remaining ports each have their own section writer.
                ' GetPortForPortDefIni can return an empty string, which leaves a registered port
                ' without a section.
                If portAddName.Length > 0 Then
                    If TypeOf port Is AdioPort Then
                        Dim adioPort As AdioPort = CType(port, AdioPort)
                        finalFileData.Append(GetADIOForPortDefIni(masterController, masterIndex, port.PortAddress.Id, adioPort.Properties))
                    Else
                        If TypeOf port Is EthernetPort Then
                            finalFileData.Append(GetEthernetPortForPortDefIni(masterController, portAddName, CType(port, EthernetPort)))

                        Else
                            finalFileData.Append(GetPortForPortDefIni(masterController, portAddName, port))

                        End If
                    End If
                End If
            Next

            'ADD KEYPAD if any -------------------------------------------------------------------------
            If masterController.ControlDevice.KeypadActive = True Then
                ' Keypad, switcher and power amp are registered under fixed "Master_..." keys;
                ' main.ksc later finds them by value, such as "Keypad:1:1", through IndexOfValue.
                finalFileData.Append(GetKeypadForPortDefIni(masterController, masterIndex))
                ports_dictionary.Add("Master_Keypad", "Keypad:" & masterIndex & ":1")
            End If
            'ADD SWTICHER if any -----------------------------------------------------------------------
            If masterController.ControlDevice.HasSwitcher = True Then
                Dim tempidx2 As Integer
                tempidx2 = 1
                finalFileData.Append(GetSwitcherForPortDefIni(masterController, masterIndex))
                ports_dictionary.Add("Master_Switcher", "Switcher:" & tempidx2 & ":" & tempidx2)
            End If
            'ADD POWER AMPLIFIER if any ----------------------------------------------------------------
            If masterController.ControlDevice.HasPowerAmp = True Then
                Dim tempidx2 As Integer
                tempidx2 = 1
                finalFileData.Append(GetPowerAmpForPortDefIni(masterController, masterIndex, masterController.VolumeControlType))
                ports_dictionary.Add("Master_PowerAmp", "Power_Amp:" & tempidx2 & ":" & tempidx2)
            End If

            'ADD LABELS if any & KNOBS & SWITCHERS -----------------------------------------------------
            For Each panel As DeviceXml.Panel In masterController.ControlDevice.FrontPanel
                '1. labels, if any -------------------------
                If Not IsNothing(panel.Labels) Then
                    ' A label's or knob's Id becomes its section index and part of its dictionary
                    ' key, so each Id has to be unique among that device's front panels.
                    For Each lbl As DeviceXml.Panel.Label In panel.Labels
                        portIndex = lbl.Id
                        ports_dictionary.Add("Master_Label_" + portIndex.ToString(), "LCD:" & masterIndex & ":" & portIndex)
                        finalFileData.Append(GetLabelForPortDefIni(masterController, masterIndex, portIndex))
                    Next
                End If

                '2. knobs, if any --------------------------
                If Not IsNothing(panel.Knobs) Then
                    For Each kb As DeviceXml.Panel.Knob In panel.Knobs
                        portIndex = kb.Id
                        ports_dictionary.Add("Master_Knob_" + portIndex.ToString(), "Knob:" & masterIndex & ":" & portIndex)
                        ' The knob runs in IntAmp mode when the master itself is the power amp
                        ' device.
                        finalFileData.Append(GetKnobForPortDefIni(masterController, masterIndex, portIndex, masterController.ID = masterController.PowerAmpDeviceId))
                    Next
                End If

            Next

            ' Master entry at index 0, so slave k in ControlModules order sits at index k.
            sameas_dictionary.Add(-1) '=masterIndex

            '*** Slave Device data ***************************************************

            For Each slave As ControlModule In masterController.ControlModules
                sameas_dictionary.Add(slave.SameAsID)
                ' IR-In slaves contribute no ports or panel; each one only gets an "[IR_IN:1:n]"
                ' section, n counting 1, 2, ... in the order they are met.
                If Not slave.ControlDevice.SlaveType = ControlDevice.DeviceSlaveType.IRInSlave Then
                    'slave device data is digested into this code.
                    masterIndex = slave.ID
                    '3.1 ADD ALL RS232/485 PORTS value OF slave is depend of MASTER ---------------------
                    For Each port As GeneralPort In slave.Ports
                        portIndex = port.PortAddress.Id
                        ' Slave ports skip the Ethernet protocol check made for master ports, and
                        ' every non-ADIO slave port is written by GetPortForPortDefIni, so no
                        ' protocol, IP or port lines appear for slave Ethernet ports.
                        portAddName = AddPortToPortsDictionary(port, masterIndex, portIndex)
                        If portAddName.Length > 0 Then
                            If TypeOf port Is AdioPort Then
                                Dim adioPort As AdioPort = CType(port, AdioPort)
                                ' The ADIO description takes the master's model name even for a
                                ' slave port.
                                finalFileData.Append(GetADIOForPortDefIni(masterController, masterIndex, port.PortAddress.Id, adioPort.Properties))
                            Else
                                finalFileData.Append(GetPortForPortDefIni(slave, portAddName, port))
                            End If
                        End If

                    Next
                    'ADD KEYPAD if any
                    If slave.ControlDevice.KeypadActive = True Then
                        finalFileData.Append(GetKeypadForPortDefIni(slave, masterIndex))
                        ports_dictionary.Add("Slave" & masterIndex & "_Keypad", "Keypad:" & masterIndex & ":1")
                    End If
                    'ADD SWTICHER if any
                    If slave.ControlDevice.HasSwitcher = True Then
                        finalFileData.Append(GetSwitcherForPortDefIni(slave, masterIndex))
                        ports_dictionary.Add("Slave" & masterIndex & "_Switcher", "Switcher:" & masterIndex & ":1")
                    End If
                    'ADD POWER AMPLIFIER if any 
                    If slave.ControlDevice.HasPowerAmp = True Then
                        finalFileData.Append(GetPowerAmpForPortDefIni(slave, masterIndex, slave.VolumeControlType))
                        ports_dictionary.Add("Slave" & masterIndex & "_PowerAmp", "Power_Amp:" & masterIndex & ":1")
                    End If
                    '3.2 ADD LABELS if any & Knobs
                    For Each panel As DeviceXml.Panel In slave.ControlDevice.FrontPanel
                        '1. labels, if any 
                        If Not IsNothing(panel.Labels) Then
                            For Each lbl As DeviceXml.Panel.Label In panel.Labels
                                portIndex = lbl.Id
                                finalFileData.Append(GetLabelForPortDefIni(slave, masterIndex, portIndex))
                                ports_dictionary.Add("Slave" & masterIndex & "_Label_" & portIndex.ToString(), "LCD:" & masterIndex & ":" & portIndex)
                            Next
                        End If
                        '2. knobs, if any
                        If Not IsNothing(panel.Knobs) Then
                            For Each kb As DeviceXml.Panel.Knob In panel.Knobs
                                portIndex = kb.Id

                                ' A slave that copies another device decides IntAmp mode by the
                                ' copied device's ID.
                                If slave.SameAsID = -1 Then
                                    finalFileData.Append(GetKnobForPortDefIni(slave, masterIndex, portIndex, slave.ID = masterController.PowerAmpDeviceId))
                                Else
                                    finalFileData.Append(GetKnobForPortDefIni(slave, masterIndex, portIndex, slave.SameAsID = masterController.PowerAmpDeviceId))
                                End If
                                ports_dictionary.Add("Slave" & masterIndex & "_Knob_" & portIndex.ToString(), "Knob:" & masterIndex & ":" & portIndex)
                            Next
                        End If
                    Next
                Else
                    'IR-In Slave
                    finalFileData.Append(GetIRInForPortDefIni(ircounter))
                    ircounter += 1
                End If
            Next

            'ADD GENERAL KNET if any ------------------------------------------------------
            'Control only device should not have KNET section
            If masterController.ControlDevice.SlaveType <> ControlDevice.DeviceSlaveType.ControlOnlyNoSlave Then
                finalFileData.Append(GetKnetForPortDefIni)
            End If

            ' The alert block is written last and ends without a line break.
            finalFileData.Append(GetAlertForPortDefIni)

            ' portdef.ini is written only after every section was built; an exception from a .kdr
            ' build or a duplicate key leaves any existing portdef.ini untouched.
            IO.File.WriteAllText(_configPath & "\\portdef.ini", finalFileData.ToString)
            _kdrfilenames.Add(_configPath + "\\portdef.ini")
            Return _kdrfilenames.ToArray() 'array
        End Function

        ''' <summary>
        ''' Writes one driver port section. Relays and ports without a driver node get only the name
        ''' and description lines. Otherwise the .kdr is built and named after the section,
        ''' "Serial:1:2" becoming "Serial-1-2.kdr". A "No Commands" result is still written when the
        ''' port has monitored replies or queries, with no Driver Filename line; with neither, the
        ''' empty return drops the section.
        ''' </summary>
        Private Function GetPortForPortDefIni(ByVal cm As ControlModule, ByVal name As String, ByVal port As GeneralPort) As String
            Dim Identifier As String = "[" & name & "]"
            Dim port_as_string As String = String.Empty
            port_as_string = port_as_string & Identifier & vbCrLf
            port_as_string = port_as_string & "Driver Description = " & (cm.ControlDevice.Model & " " & port.ToString()) & vbCrLf
            If Not port.DriverTreeNode Is Nothing And Not TypeOf port Is RelayPort Then
                Dim sb As New System.Text.StringBuilder()
                Dim filename As String = name.Replace(":", "-")
                filename = filename & ".kdr"
                ' The section identifier doubles as the summary header in GetCommandsPortForKdr,
                ' and name becomes DEV-TYPE in the .kdr.
                sb = sb.Append((sb.ToString() & _parent.CreateKdrFile(filename, name, port, Identifier).ToString()))
                Dim SB_string As String = sb.ToString()
                If SB_string.Contains("No Commands") Then
                    Dim mltrigger As New List(Of MonitorEventsTrigger)
                    Dim querytriggers As New List(Of QueryTrigger)
                    masterController.Triggers.GetMonitorEventsTriggersByPort(port.PortAddress, mltrigger)
                    masterController.Triggers.GetQueryTriggersByPortPerQuery(port.PortAddress, querytriggers)
                    If mltrigger.Count > 0 Or querytriggers.Count > 0 Then
                        _kdrfilenames.Add(_configPath & "\\" & filename)
                        IO.File.WriteAllText(_configPath & "\\" & filename, sb.ToString())
                        port_as_string = port_as_string & vbCrLf
                        Return port_as_string
                    End If
                    Return String.Empty
                Else
                    Dim bExistFile As Boolean = True
                    _kdrfilenames.Add(_configPath + "\\" + filename)

                    IO.File.WriteAllText(_configPath & "\\" & filename, sb.ToString())

                    port_as_string = port_as_string & "Driver Filename = " & filename
                    port_as_string = port_as_string & vbCrLf
                    port_as_string = port_as_string & vbCrLf
                End If
            End If
            port_as_string = port_as_string & vbCrLf
            Return port_as_string
        End Function

        ''' <summary>
        ''' Same .kdr handling as GetPortForPortDefIni, followed by the connection lines: Protocol
        ''' as the EthernetProtocol enum name, the IP address and the port number.
        ''' </summary>
        Private Function GetEthernetPortForPortDefIni(ByVal cm As ControlModule, ByVal name As String, ByVal port As EthernetPort) As String
            Dim Identifier As String = "[" & name & "]"
            Dim port_as_string As String = String.Empty
            port_as_string = port_as_string & Identifier & vbCrLf
            port_as_string = port_as_string & "Driver Description = " & (cm.ControlDevice.Model & " " & port.ToString()) & vbCrLf
            If Not port.DriverTreeNode Is Nothing Then
                Dim sb As New System.Text.StringBuilder()
                Dim filename As String = name.Replace(":", "-")
                filename = filename & ".kdr"
                sb = sb.Append((sb.ToString() & _parent.CreateKdrFile(filename, name, port, Identifier).ToString()))
                Dim SB_string As String = sb.ToString()
                If SB_string.Contains("No Commands") Then
                    Dim mltrigger As New List(Of MonitorEventsTrigger)
                    Dim querytriggers As New List(Of QueryTrigger)
                    masterController.Triggers.GetMonitorEventsTriggersByPort(port.PortAddress, mltrigger)
                    masterController.Triggers.GetQueryTriggersByPortPerQuery(port.PortAddress, querytriggers)
                    If mltrigger.Count > 0 Or querytriggers.Count > 0 Then
                        _kdrfilenames.Add(_configPath & "\\" & filename)
                        IO.File.WriteAllText(_configPath & "\\" & filename, sb.ToString())
                        port_as_string = port_as_string & vbCrLf
                        Return port_as_string
                    End If
                    Return String.Empty
                Else
                    _kdrfilenames.Add(_configPath & "\\" & filename)

                    IO.File.WriteAllText(_configPath & "\\" & filename, sb.ToString())

                    port_as_string = port_as_string & "Driver Filename = " & filename
                    port_as_string = port_as_string & vbCrLf
                End If
            End If
            port_as_string = port_as_string & "Protocol = "
            ' Enum.GetName returns Nothing for a value the enum does not define, which leaves
            ' "Protocol = " with nothing after it.
            port_as_string = port_as_string & [Enum].GetName(GetType(DriverManager.EthernetProtocol), port.Properties.Protocol)
            port_as_string = port_as_string & vbCrLf
            port_as_string = port_as_string & "IP = "
            port_as_string = port_as_string & port.Properties.IpAddress.ToString()
            port_as_string = port_as_string & vbCrLf
            port_as_string = port_as_string & "Port = "
            port_as_string = port_as_string & port.Properties.PortNumber.ToString()
            port_as_string = port_as_string & vbCrLf
            port_as_string = port_as_string & vbCrLf
            port_as_string = port_as_string & vbCrLf
            Return port_as_string
        End Function

        'adds one keypad for a device
        Private Function GetKeypadForPortDefIni(ByVal cm As ControlModule, ByVal slaveindex As Integer) As String
            Dim keypad_as_string As String = String.Empty
            keypad_as_string = keypad_as_string & "[Keypad:" & slaveindex & ":1]" & vbCrLf
            keypad_as_string = keypad_as_string & "Driver Description = " & cm.ControlDevice.Model & " Keypad" & vbCrLf
            keypad_as_string = keypad_as_string & "Button Count = " & cm.ControlDevice.KeypadButtonsCount & vbCrLf

            ' Reads the first button of the first front panel, so a device with an active keypad
            ' is expected to have at least one panel and one button; only RGBEn = 1 adds the RGB
            ' line.
            If cm.ControlDevice.FrontPanel(0).Buttons(0).RGBEn = 1 Then
                keypad_as_string = keypad_as_string & "Light Colors = RGB" & vbCrLf
            End If


            keypad_as_string = keypad_as_string & vbCrLf
            Return keypad_as_string
        End Function

        'adds one switcher for a device
        Private Function GetSwitcherForPortDefIni(ByVal cm As ControlModule, ByVal slaveindex As Integer) As String
            Dim switcher_as_string As String = String.Empty
            switcher_as_string = switcher_as_string & "[Switcher:" & slaveindex & ":1]" & vbCrLf
            switcher_as_string = switcher_as_string & "Driver Description = " & cm.ControlDevice.Model & " Switcher" & vbCrLf
            switcher_as_string = switcher_as_string & vbCrLf
            Return switcher_as_string
        End Function

        'adds one ADIO for a device
        Private Function GetADIOForPortDefIni(ByVal cm As ControlModule, ByVal slaveindex As Integer, ByVal portindex As Integer, ByVal props As AdioProperties) As String

            Dim ADIOtype As String

            Dim adio_as_string As String = String.Empty
            ' Outputs are always "Digital Out"; inputs are digital or analog. Thresholds are
            ' written in hundredths: LowerThreshold 0.8 gives Min Level = 80. CInt rounds halves
            ' to even, so 0.125 * 100 = 12.5 gives 12.
            If props.IsInput Then
                If props.Isdigital Then
                    ADIOtype = "Digital In"
                Else
                    ADIOtype = "Analog In"
                End If
            Else
                ADIOtype = "Digital Out"
            End If

            Dim lowthresh As Integer = CInt(props.LowerThreshold * 100)
            Dim upthresh As Integer = CInt(props.UpperThreshold * 100)


            adio_as_string = adio_as_string & "[KADIO:" & slaveindex & ":" & portindex & "]" & vbCrLf
            adio_as_string = adio_as_string & "Driver Description = " & cm.ControlDevice.Model & " Analog/Digital Input" & vbCrLf
            adio_as_string = adio_as_string & "Type = " & ADIOtype & vbCrLf
            If props.IsPullup Then
                adio_as_string = adio_as_string & "Pullup = Enable" & vbCrLf
            End If
            ' Levels and Calc Mode are written only for digital inputs.
            If props.Isdigital And props.IsInput Then
                adio_as_string = adio_as_string & "Calc Mode = User" & vbCrLf
                adio_as_string = adio_as_string & "Min Level = " & lowthresh.ToString & vbCrLf
                adio_as_string = adio_as_string & "Max Level = " & upthresh.ToString & vbCrLf
            End If

            adio_as_string = adio_as_string & vbCrLf
            Return adio_as_string
        End Function

        'adds one power amp for a device
        Private Function GetPowerAmpForPortDefIni(ByVal cm As ControlModule, ByVal slaveindex As Integer, ByVal analogdigital As String) As String
            ' Control carries the volume control type text as given; any text containing "Analog"
            ' also adds an ANALOG_INPUT section for the same device.
            Dim powerAmp_as_string As String = String.Empty
            powerAmp_as_string = powerAmp_as_string & "[Power_Amp:" & slaveindex & ":1]" & vbCrLf
            powerAmp_as_string = powerAmp_as_string & "Driver Description = " & cm.ControlDevice.Model & " PowerAmp" & vbCrLf
            powerAmp_as_string = powerAmp_as_string & "Initial Volume = 0" & vbCrLf
            powerAmp_as_string = powerAmp_as_string & "Control = " & analogdigital & vbCrLf
            powerAmp_as_string = powerAmp_as_string & vbCrLf

            'always create a corresponding analog input on analog power amplifiers (whether on the Master CU or a Slave CU)
            If analogdigital.Contains("Analog") Then
                powerAmp_as_string = powerAmp_as_string & "[ANALOG_INPUT:" & slaveindex & ":1]" & vbCrLf
                powerAmp_as_string = powerAmp_as_string & "Driver Description = " & cm.ControlDevice.Model & " ANALOG_INPUT" & vbCrLf
                powerAmp_as_string = powerAmp_as_string & "Max Value = 448" & vbCrLf
                powerAmp_as_string = powerAmp_as_string & vbCrLf
            End If

            Return powerAmp_as_string
        End Function

        'adds one lcd for a device
        Private Function GetLabelForPortDefIni(ByVal cm As ControlModule, ByVal slaveindex As Integer, ByVal labelindex As Integer) As String
            Dim label_as_string As String = String.Empty
            label_as_string = label_as_string & "[LCD:" & slaveindex & ":" & labelindex & "]" & vbCrLf
            label_as_string = label_as_string & "Driver Description = " & cm.ControlDevice.Model & " Label" & vbCrLf
            label_as_string = label_as_string & vbCrLf
            Return label_as_string
        End Function

        ''' <summary>
        ''' Interval comes from the Shared DriverManager.Query._polingTime, one value for the whole
        ''' project.
        ''' </summary>
        Private Function GetAlertForPortDefIni() As String
            Dim label_as_string As String = "[ALERTS_SETTINGS:1:1]" & vbCrLf
            label_as_string = label_as_string & "Driver Description = " & "ALERTS_SETTINGS" & vbCrLf
            label_as_string = label_as_string & "Interval=" & DriverManager.Query._polingTime
            Return label_as_string
        End Function


        'adds one knob for a device
        Private Function GetKnobForPortDefIni(ByVal cm As ControlModule, ByVal slaveindex As Integer, ByVal knobindex As Integer, ByVal isIntamplifier As Boolean) As String
            Dim knob_as_string As String = String.Empty

            knob_as_string = knob_as_string & "[Knob:" & slaveindex & ":" & knobindex & "]" & vbCrLf
            knob_as_string = knob_as_string & "Driver Description = " & cm.ControlDevice.Model & " Knob" & vbCrLf

            ' Leds Count is the device-wide LedsCount, the same for every knob on that device.
            knob_as_string = knob_as_string & "Leds Count = " & cm.ControlDevice.LedsCount & vbCrLf


            If isIntamplifier Then
                knob_as_string = knob_as_string & "Mode = IntAmp" & vbCrLf
            Else
                knob_as_string = knob_as_string & "Mode = UpDown" & vbCrLf
            End If
            knob_as_string = knob_as_string & vbCrLf
            Return knob_as_string
        End Function


        'adds general KNET section
        Private Function GetKnetForPortDefIni() As String
            ' Devices Count and Devices IDs cover every slave except IR-In and NoKNETFuncSlaveOnly
            ' ones; Virtual Devs lists the virtual devices. Example: slaves 2 (normal), 3 (IR-In)
            ' and 4 (virtual) give Devices Count = 2, Devices IDs = 2,4 and Virtual Devs = 4. idx
            ' places commas only between entries.
            Dim idx As Integer
            Dim knet_as_string As String = String.Empty
            knet_as_string = knet_as_string & "[KNET:1:1]" & vbCrLf
            knet_as_string = knet_as_string & "Driver Description = KNET DEVICES" & vbCrLf

            Dim numOfKnetDevs As Integer = 0
            Dim numOfVirtualDevs As Integer = 0
            Dim virtualIndexes As String = String.Empty
            For Each cm As ControlModule In masterController.ControlModules
                If Not (cm.ControlDevice.SlaveType = ControlDevice.DeviceSlaveType.IRInSlave) AndAlso Not (cm.ControlDevice.SlaveType = ControlDevice.DeviceSlaveType.NoKNETFuncSlaveOnly) Then
                    numOfKnetDevs += 1
                    If cm.ControlDevice.SlaveType = ControlDevice.DeviceSlaveType.VirtualDevice Then
                        numOfVirtualDevs += 1
                    End If

                End If
            Next
            ' With a count of 0 the "Devices IDs = " label is left out, but its line break is
            ' still written.
            knet_as_string = knet_as_string & "Devices Count = " & numOfKnetDevs & vbCrLf
            If numOfKnetDevs > 0 Then
                knet_as_string = knet_as_string & "Devices IDs = "
            End If
            idx = 1
            For Each cm As ControlModule In masterController.ControlModules
                If Not (cm.ControlDevice.SlaveType = ControlDevice.DeviceSlaveType.IRInSlave) AndAlso Not (cm.ControlDevice.SlaveType = ControlDevice.DeviceSlaveType.NoKNETFuncSlaveOnly) Then
                    knet_as_string = knet_as_string & cm.ID.ToString()
                    If idx < numOfKnetDevs Then
                        knet_as_string = knet_as_string & ","
                    End If
                    idx += 1
                End If
            Next 'cm

            knet_as_string = knet_as_string & vbCrLf
            If numOfVirtualDevs > 0 Then
                knet_as_string = knet_as_string & "Virtual Devs = "
            End If
            idx = 1
            For Each cm As ControlModule In masterController.ControlModules
                If cm.ControlDevice.SlaveType = ControlDevice.DeviceSlaveType.VirtualDevice Then
                    knet_as_string = knet_as_string & cm.ID.ToString()
                    If idx < numOfVirtualDevs Then
                        knet_as_string = knet_as_string & ","
                    End If
                    idx += 1
                End If
            Next 'cm

            knet_as_string = knet_as_string & vbCrLf
            knet_as_string = knet_as_string & vbCrLf
            Return knet_as_string
        End Function

        'adds one output slave for a device
        Private Function GetIRInForPortDefIni(ByVal irInIndex As Integer) As String
            ' Registers key "IR_IN_n" with section "IR_IN:1:n"; the key is also the description,
            ' so the DRIVERS section names the input "IR_IN_n".
            Dim keyName As String = "IR_IN_" & irInIndex
            Dim value As String = "IR_IN:1:" & irInIndex

            ports_dictionary.Add(keyName, value)
            Dim result As String = String.Empty
            result = result & "[" & value & "]" & vbCrLf
            result = result & "Driver Description = " & keyName
            result = result & vbCrLf
            Return result
        End Function

        'returns port name given a PortsInfo.PortAddress
        Private Function GetPortFromPortsDictionary(ByVal port As PortsInfo.PortAddress) As String
            ' Builds the key from the PortGroupId enum name instead of PortType, then reads
            ' ports_dictionary; the non-generic SortedList returns Nothing for a missing key.
            Dim key As String
            key = System.Enum.GetName(GetType(PortsInfo.PortGroupId), port.GroupId) & "_" & port.MachineId & port.Id
            Dim port_as_str As String
            port_as_str = CStr(ports_dictionary.Item(key))
            Return port_as_str
        End Function

        'adds a port to the ports dictionary
        Private Function AddPortToPortsDictionary(ByVal port As GeneralPort, ByVal slaveindex As Integer, ByVal portindex As Integer) As String
            'RS232_1 or RS485_1
            Dim key As String = System.Enum.GetName(GetType(PortsInfo.PortType), port.PortType) & "_" & slaveindex & portindex
            ' Category comes from the start of the key: RS232 and RS485 are Serial, then IR,
            ' Relay, Ethernet, and ADIO as KADIO; any other type returns an empty string and
            ' registers nothing. Example: RS485 port 3 on device 1 has key "RS485_13" and name
            ' "Serial:1:3". Device and port numbers are joined without a separator, so device 1
            ' port 12 and device 11 port 2 both give "RS232_112", and SortedList.Add throws on the
            ' second.
            Dim cat As String
            If key.StartsWith("RS") Then
                cat = "Serial"
            ElseIf key.StartsWith("IR") Then
                cat = "IR"
            ElseIf key.StartsWith("Relay") Then
                cat = "Relay"
            ElseIf key.StartsWith("Ethernet") Then
                cat = "Ethernet"
            ElseIf key.StartsWith("ADIO") Then
                cat = "KADIO"
            Else
                Return String.Empty
            End If
            'CHANGED 22.4.2014 to resolve portDef
            Dim portName As String = cat & ":" & slaveindex & ":" & portindex
            ports_dictionary.Add(key, portName)

            Return portName
        End Function

        'gets a port name as in the ports dictionary (static version)
        Public Shared Function GetPortNameAsInPortsDictionary(ByVal port As PortsInfo.PortAddress) As String
            ' Static counterpart used for site-control alerts: same category rule, keyed on the
            ' PortGroupId enum name and built from the address's MachineId and Id without reading
            ' ports_dictionary.
            Dim key As String
            key = System.Enum.GetName(GetType(PortsInfo.PortGroupId), port.GroupId) & "_" & port.MachineId & port.Id
            Dim cat As String
            If key.StartsWith("RS") Then
                cat = "Serial"
            ElseIf key.StartsWith("IR") Then
                cat = "IR"
            ElseIf key.StartsWith("Relay") Then
                cat = "Relay"
            ElseIf key.StartsWith("Ethernet") Then
                cat = "Ethernet"
            ElseIf key.StartsWith("ADIO") Then
                cat = "KADIO"
            Else
                Return String.Empty
            End If
            Dim portname As String = cat & ":" & port.MachineId & ":" & port.Id
            Return portname
        End Function


    End Class

#End Region

    '--------------------------------------------------------
    '+++++++++++++++++++++ MAIN KSC ++++++++++++++++++++++++
    '+++++++++++++++++++++ Telvilor v7 ++++++++++++++++++++++++
    '--------------------------------------------------------

#Region "Inner Class MainKsc"
    ''' <summary>
    ''' Builds main.ksc text from the project's triggers and the Shared dictionaries.
    ''' GetTriggerScript and GetActionScript turn actions into script lines, and the section
    ''' builders wrap them in MACRO_START or EXECUTE_WHENEVER blocks that test MacroMutex.
    ''' </summary>
    Private Class MainKsc
        Private _parent As KScript
        Public Sub New(ByVal parent As KScript)
            _parent = parent
        End Sub

        ''' <summary>
        ''' Sections are joined in DRIVERS, PROGRAM, MACROS, TRIGGERS order with a line break
        ''' between each; PROGRAM declares the variables, arrays and timers the later sections use.
        ''' </summary>
        Public Function CreateMainKsc() As System.Text.StringBuilder
            Dim mainksc As New System.Text.StringBuilder()
            mainksc.Append(GetDriversSection())
            mainksc.Append(vbCrLf)
            mainksc.Append(GetProgramSection())
            mainksc.Append(vbCrLf)
            mainksc.Append(GetMacrosSection())
            mainksc.Append(vbCrLf)
            mainksc.Append(GetTriggersSection())
            Return mainksc
        End Function

        'Creates the DRIVERS section of the main.ksc file
        Private Function GetDriversSection() As String
            ' One "key=section" line per registered entry in the SortedList's key order, for
            ' example "RS232_12=Serial:1:2"; these keys are the device names the rest of the
            ' script passes to Send_Command and get_data.
            Dim drivers As String
            drivers = ":DRIVERS" & vbCrLf
            For Each portnumber As String In ports_dictionary.Keys
                drivers += portnumber & "=" & ports_dictionary(portnumber) & vbCrLf
            Next
            Return drivers
        End Function

        'creates the PROGRAM section of the main.ksc file
        Private Function GetProgramSection() As System.Text.StringBuilder
            ' MacroMutex starts at 0. Bodies in the TRIGGERS section set it to 1 while they run
            ' and back to 0, and each EXECUTE_WHENEVER wrapper checks for 0 first.
            Dim program As New System.Text.StringBuilder()
            program.Append(":PROGRAM" & vbCrLf)
            program.Append("Declare MacroMutex" & vbCrLf & "MacroMutex = 0" & vbCrLf)
            program.Append(RegisterAlerts.ToString & vbCrLf)
            Dim arrayexists As Boolean
            Dim dig_val_needed As Boolean

            'Gets all triggers of type Timer.
            Dim triggers As New List(Of BasicTrigger)
            ' Timer triggers need only a Timer declaration here; their bodies are written in
            ' TRIGGERS by GetTimerTriggerScript.
            If masterController.Triggers.GetTriggersByType(TriggerType.Timer, triggers) Then
                For Each trg As TimerTrigger In triggers
                    program.Append("Timer " & trg.MacroName & vbCrLf)
                Next
            End If

            'Get all Table triggers.
            Dim tableTriggersNames As New List(Of String)
            ' Each table variable starts at 0 and holds the current row; table actions step it by
            ' one and Send_Command appends its value to the table name.
            If masterController.Triggers.GetTableActionNames(tableTriggersNames) Then
                For Each tblName As String In tableTriggersNames
                    program.Append("Declare " + tblName + vbCrLf + tblName + " = 0" + vbCrLf)
                Next
            End If

            Dim triggerexists As Boolean = False
            Dim mlTriggers As New List(Of MonitorEventsTrigger)
            ' For each master serial or Ethernet port with monitored replies, one "<port>_IN_<n>"
            ' array is declared and filled with the reply bytes as "$"-prefixed hex, n counting
            ' from 1 in trigger order. The TRIGGERS section compares input against the same names,
            ' in the same order, with Array_Equals. Port names here take "1" as device number, so
            ' RS232 port 2 is "RS232_12".
            For Each port In masterController.Ports
                If port.PortType = PortsInfo.PortType.RS232 _
                    Or port.PortType = PortsInfo.PortType.RS485 _
                    Or port.PortType = PortsInfo.PortType.Ethernet Then
                    mlTriggers.Clear()
                    masterController.Triggers.GetMonitorEventsTriggersByPort(port.PortAddress, mlTriggers)
                    If mlTriggers.Count > 0 Then
                        triggerexists = True
                        Dim indexcounter As Integer = 1
                        Dim machineid = port.PortAddress.Id
                        Dim portname As String = System.Enum.GetName(GetType(PortsInfo.PortType), port.PortType) + "_" + "1" & machineid
                        For Each trigger In mlTriggers
                            If Not trigger.PortAction.DriversCommandBytes Is Nothing Then
                                Dim arrayName As String = portname & "_IN_" & indexcounter.ToString
                                Dim numOfCmds = GetUpdatedCommandBytesByName(New DriverManager.DriverTreeNode(trigger.PortAction.DriverManufacturer, _
                                                                                         trigger.PortAction.DriverModel, _
                                                                                         trigger.PortAction.DriverRevision), _
                                                         trigger.PortAction.DriversCommandName, _
                                                         trigger.PortAction.DriversCommandBytes, False, True)
                                Dim s As String = "Array_Assign(" + arrayName + ",""" + getMonitorArrayScript(trigger.PortAction.DriversCommandBytes) + """)"

                                program.Append("Array " + arrayName + vbCrLf)
                                program.Append(s + vbCrLf)
                                indexcounter += 1
                            End If
                        Next
                    End If
                End If
            Next

            Dim alltrigg As New List(Of ADIOTrigger)
            arrayexists = False
            ' Analog ADIO ports (Isdigital False) get old_dig_value<Id> = -1, which the threshold
            ' conditions read as no previous reading. High_For_Time and Low_For_Time triggers each
            ' need a "<port>_High" or "<port>_Low" timer.
            For Each port In masterController.Ports
                If port.PortType = PortsInfo.PortType.ADIO Then
                    Dim adioport As AdioPort = CType(port, AdioPort)
                    If adioport.Properties.Isdigital = False Then
                        program.Append("Declare old_dig_value" & port.PortAddress.Id.ToString() & vbCrLf)
                        program.Append("old_dig_value" & port.PortAddress.Id.ToString() & " = -1" & vbCrLf)
                    End If

                    alltrigg.Clear()
                    masterController.Triggers.GetADIOTriggersByPort(port.PortAddress, alltrigg)

                    If alltrigg.Count > 0 Then
                        arrayexists = True
                        Dim machineid = port.PortAddress.Id
                        Dim portname As String = System.Enum.GetName(GetType(PortsInfo.PortType), port.PortType) + "_" + "1" & machineid
                        For Each adiotrig In alltrigg
                            If adiotrig.AdioMode = ADIOMode.High_For_Time Or adiotrig.AdioMode = ADIOMode.Low_For_Time Then
                                Dim TimerName As String = CStr(IIf(adiotrig.AdioMode = ADIOMode.High_For_Time, portname + "_High", portname + "_Low"))
                                program.Append("Timer " + TimerName + vbCrLf)
                            End If
                        Next
                    End If
                End If
            Next

            ' dig_value is declared once when any ADIO port has triggers, since every ADIO block
            ' reads into it.
            If arrayexists = True Then
                program.Append("Declare dig_value" + vbCrLf)
            End If

            Dim isirexists As Boolean = False
            For Each slave In masterController.ControlModules
                If slave.ControlDevice.SlaveType = ControlDevice.DeviceSlaveType.IRInSlave Then
                    isirexists = True
                End If
            Next

            ' IRVal receives each IR-In reading in GetIRInTriggersScript.
            If isirexists = True Then
                program.Append("Declare IRVal" + vbCrLf + "IRVal = 0" + vbCrLf)
            End If

            ' knob_offset is needed when the master or any slave has a volume knob;
            ' GetKnobTriggersScript reads the turn amount into it.
            dig_val_needed = IIf((masterController.ControlDevice.VolumeKnobsCount > 0), True, False)
            If dig_val_needed = False Then
                For Each cm In masterController.ControlModules
                    If cm.ControlDevice.VolumeKnobsCount > 0 Then
                        dig_val_needed = True
                    End If
                Next
            End If

            If dig_val_needed = True Then
                program.Append("Declare " + "knob_offset" + vbCrLf)
            End If

            Dim istoggleexists As Boolean = False
            ' Hold triggers register their start and repeat timings with Set_Button_Hold on the
            ' trigger's keypad. Toggle triggers with more than one toggle, and States triggers,
            ' get a counter starting at 1 named from device and button ids run together: device 2
            ' button 10 gives "Toggle210". TempToggle is declared once when any toggle counter
            ' exists.
            For Each trig As BasicTrigger In masterController.Triggers.Triggers
                If trig.Type = TriggerType.Button Then
                    Dim buttontrig As ButtonTrigger = CType(trig, ButtonTrigger)
                    If buttontrig.BtnTriggerType = ButtonTriggerType.Hold Then

                        Dim port As String = ports_dictionary.GetKey(ports_dictionary.IndexOfValue("Keypad:" + buttontrig.DeviceID.ToString() + ":1"))
                        program.Append("Set_Button_Hold(" + port + "," + buttontrig.ButtonID.ToString() + "," + buttontrig.StartAfter.ToString() + "," + buttontrig.RepeatEvery.ToString() + ")" + vbCrLf)

                    ElseIf buttontrig.BtnTriggerType = ButtonTriggerType.Toggle And buttontrig.ToggleTotalNumber > 1 Then
                        istoggleexists = True
                        Dim st As String = "Toggle" + buttontrig.DeviceID.ToString() + buttontrig.ButtonID.ToString()
                        program.Append("Declare " + st + vbCrLf + st + "=1" + vbCrLf)
                    ElseIf buttontrig.BtnTriggerType = ButtonTriggerType.States Then
                        Dim st As String = "State" + buttontrig.DeviceID.ToString() + buttontrig.ButtonID.ToString()
                        program.Append("Declare " + st + vbCrLf + st + "=1" + vbCrLf)
                    End If
                End If
            Next

            If istoggleexists = True Then
                program.Append("Declare TempToggle" + vbCrLf)
            End If

            Dim queryTriggers As New List(Of QueryTrigger)
            'check if the script has Query Actions.
            If masterController.Triggers.GetQueryTriggersPerQuery(queryTriggers) Then
                ' Per query: QAct_ (switched by query actions, starting at 0), QRun_ (request
                ' raised by the polling block), the retry counter and QTmr_ timer when a
                ' comm-error trigger exists, and either the RTmr_ timer with WRsp_ flag for a
                ' reply time limit or an ArrayContain_ array loaded from the .kdr's
                ' [Query_Indetifier] key Name_K.
                triggerexists = True
                program.Append("Declare QueryResult" + vbCrLf)
                program.Append("Declare TableResult" + vbCrLf)

                For Each trg As QueryTrigger In queryTriggers
                    program.Append("Declare " + GetQueryActiveVar(trg) + vbCrLf + GetQueryActiveVar(trg) + " = 0" + vbCrLf)
                    If trg.HasCommErr = True Then
                        program.Append("Declare " + GetQueryRetriesVar(trg) + vbCrLf)
                        program.Append("Timer " + GetQueryTimerVar(trg) + vbCrLf)
                    End If
                    If Not IsReplyMustComeInTimeInterval(trg) Then
                        Dim tempTrName As String = trg.PortAction.QueryName.Replace(" ", "_")
                        program.Append("Array ArrayContain_" + tempTrName + vbCrLf)
                        Dim tempPortName As String = System.Enum.GetName(GetType(PortsInfo.PortGroupId), trg.PortAction.PortAddress.GroupId) & _
                                                     "_" & trg.PortAction.PortAddress.MachineId & trg.PortAction.PortAddress.Id
                        ' The .kdr name is the port's section name with colons as dashes, the name
                        ' PortDefIni wrote the file under.
                        Dim kdrName As String = ports_dictionary(tempPortName) & ".kdr"
                        kdrName = kdrName.Replace(":", "-")
                        program.Append("get_ini_array(ArrayContain_" + tempTrName + ",""" + kdrName + """,""Query_Indetifier"",""" + GetQueryToIdentifierVar(tempTrName) + """)" + vbCrLf)
                    End If
                    program.Append("Declare " + GetQueryToRunVar(trg) + vbCrLf + GetQueryToRunVar(trg) + " = 0" + vbCrLf)
                    If IsReplyMustComeInTimeInterval(trg) Then
                        program.Append("Timer " + GetRespTimerVar(trg) + vbCrLf)
                        program.Append("Declare " + GetWaitRespVar(trg) + vbCrLf)
                        program.Append(GetWaitRespVar(trg) + " = 0" + vbCrLf)
                    End If
                Next
            End If

            ' PortInputArr and ResultArray are declared when any master serial or Ethernet port
            ' has monitored replies or any query exists.
            If triggerexists = True Then
                program.Append("Array PortInputArr" & vbCrLf)
                program.Append("Array ResultArray" & vbCrLf)
            End If

            If queryTriggers.Count > 0 Then
                program.Append("Declare QueryMutex" + System.Environment.NewLine)
                program.Append("QueryMutex = 0" + System.Environment.NewLine)
            End If

            ' Startup actions close the PROGRAM section, written without MacroMutex lines and
            ' without indentation.
            program.Append(Me.GetTriggerScript(masterController.Triggers.GetStartupTrigger(), False, ""))

            Return program
        End Function

        ''' <summary>
        ''' These six wrappers name one query's variables through GetQuerVar: active flag,
        ''' comm-error timer, reply timer, wait flag, retry counter and run request.
        ''' </summary>
        Private Function GetQueryActiveVar(ByVal quer As QueryTrigger) As String
            Return GetQuerVar(quer, QUERY_ACTIVE_CONST)
        End Function

        Private Function GetQueryTimerVar(ByVal quer As QueryTrigger) As String
            Return GetQuerVar(quer, QUERY_TIMER_CONST)
        End Function


        Private Function GetRespTimerVar(ByVal quer As QueryTrigger) As String
            Return GetQuerVar(quer, RESP_TIMER_CONST)
        End Function

        Private Function GetWaitRespVar(ByVal quer As QueryTrigger) As String
            Return GetQuerVar(quer, WAIT_RESP_CONST)
        End Function

        Private Function GetQueryRetriesVar(ByVal quer As QueryTrigger) As String
            Return GetQuerVar(quer, QUERY_RETRIES_CONST)
        End Function

        Private Function GetQueryToRunVar(ByVal quer As QueryTrigger) As String
            Return GetQuerVar(quer, QUERY_TO_RUN_CONST)
        End Function

        ''' <summary>
        ''' Example: query "Lamp-Hour" with prefix QAct_ gives "QAct_Lamp_Hour_" followed by the
        ''' port address text with colons replaced by underscores.
        ''' </summary>
        Private Function GetQuerVar(ByVal quer As QueryTrigger, ByVal constVar As String) As String
            'create variable name
            Return constVar & quer.PortAction.QueryName.Replace(" ", "_").Replace("-", "_") & "_" _
                    & quer.PortAction.PortAddress.ToString().Replace(":", "_")
        End Function

        ''' <summary>
        ''' These four helpers give the key suffixes shared by the .kdr and the script, _F formats,
        ''' _Q command, _K identifier and _T result table, after turning spaces and dashes into
        ''' underscores.
        ''' </summary>
        Public Shared Function GetQueryToFormatsVar(ByVal queryname As String) As String
            queryname = queryname.Replace(" ", "_")
            queryname = queryname.Replace("-", "_")
            Return queryname & "_F"
        End Function
        Public Shared Function GetQueryToCmsName(ByVal queryname As String) As String
            queryname = queryname.Replace(" ", "_")
            queryname = queryname.Replace("-", "_")
            Return queryname & "_Q"
        End Function
        Public Shared Function GetQueryToIdentifierVar(ByVal queryname As String) As String
            queryname = queryname.Replace(" ", "_")
            queryname = queryname.Replace("-", "_")
            Return queryname & "_K"
        End Function
        Public Shared Function GetQueryToTableVar(ByVal queryname As String) As String
            queryname = queryname.Replace(" ", "_")
            queryname = queryname.Replace("-", "_")
            Return queryname & "_T"
        End Function
        'get the array script needed for 
        Private Function getMonitorArrayScript(ByVal bytes As Byte()) As Object
            ' Each byte becomes "$" plus its uppercase hex without padding: {13, 165} gives
            ' "$D$A5"; Nothing gives an empty string.
            Dim arrayScript As String = ""
            If Not bytes Is Nothing Then
                For Each byteval In bytes
                    arrayScript = arrayScript & "$" & Hex(byteval)
                Next
            End If
            Return arrayScript
        End Function

        'creates the MACROS section of the main.ksc file, including the schedulers.
        Private Function GetMacrosSection() As System.Text.StringBuilder
            ' Each schedule trigger becomes a macro named as its scheduler.ini section, running
            ' its actions only while MacroMutex is 0; the macro body itself does not set
            ' MacroMutex.
            Dim sb As New System.Text.StringBuilder()
            sb.Append(":MACROS" & vbCrLf & vbCrLf)

            For Each _blatrig As BasicTrigger In masterController.Triggers.Triggers
                If _blatrig.Type = TriggerType.Schedule Then
                    Dim _schFulTrig As ScheduleTrigger = CType(_blatrig, ScheduleTrigger)
                    sb.Append("MACRO_START(" & _schFulTrig.MacroName & ")" & vbCrLf)
                    sb.Append("" & vbTab & "IF(MacroMutex==0)" & vbCrLf)
                    Dim tabstring As String = "" & vbTab & vbTab
                    sb.Append(GetTriggerScript(_blatrig, False, tabstring))
                    sb.Append("" & vbTab & "EndIF" & vbCrLf)
                    sb.Append("ENDEXECUTE" & vbCrLf & vbCrLf)
                End If
            Next

            Return sb
        End Function

        'creates the TRIGGERS section of the main.ksc file
        Private Function GetTriggersSection() As System.Text.StringBuilder
            Dim triggers As New System.Text.StringBuilder
            triggers.Append(":TRIGGERS" & vbCrLf)

            ' Triggers without actions are skipped. Button, inactivity and timer triggers are
            ' written in the project's order, followed by the IR-In, knob, serial and ADIO blocks,
            ' each gathered per device or port.
            For Each trig As BasicTrigger In masterController.Triggers.Triggers
                If trig.GetActionList.Count > 0 Then
                    If trig.Type = TriggerType.Button Then
                        triggers.Append(GetButtonTriggerScript(CType(trig, ButtonTrigger)))
                    ElseIf trig.Type = TriggerType.Inactivity Then
                        triggers.Append(GetInactivityTriggerScript(CType(trig, InactivityTrigger)))
                    ElseIf trig.Type = TriggerType.Timer Then
                        triggers.Append(GetTimerTriggerScript(CType(trig, TimerTrigger)))
                    End If
                End If
            Next

            triggers.Append(GetIRInTriggersScript())
            triggers.Append(GetKnobTriggersScript())
            triggers.Append(GetMonitorEventsAndQueriesTriggersScript())
            triggers.Append(GetADIOTriggersScript())

            Return triggers
        End Function
        'get the SUB - knob in case Master device selected
        Private Function GetKnobSub(ByVal isup As Boolean) As String
            Dim knobsub_string As String
            If isup Then
                knobsub_string = "IF (knob_offset > 0)"
            Else
                knobsub_string = "IF (knob_offset > 0)"
            End If
            Return knobsub_string
        End Function

        'get the SUB - inactivity
        Private Function GetInactivitySub(ByVal timeout As String) As String
            Dim inactivitysub_string As String = "Timeout(" & timeout & ")"
            Return inactivitysub_string
        End Function

        'get the SUB - timer
        Private Function GetTimerSub(ByVal timer As String, ByVal timeout As String) As String
            ' Builds Timer_Exceed(name, milliseconds), the condition GetTimerTriggerScript hands
            ' to GetExecuteWhenever.
            Dim timersub_string As String = "Timer_Exceed(" & timer & "," & timeout & ")"
            Return timersub_string
        End Function

        'get the SUB - knob in case Master device has IR
        Private Function GetIRInSub(ByVal keypad As String) As String
            Dim knobsub_string As String = "was_data_received(" & keypad & ")"
            Return knobsub_string
        End Function

        'get the SUB - button
        Private Function GetButtonsSub(ByVal keypad As String, ByVal buttonid As Integer, ByVal command As String) As String
            ' Builds Buttons(keypad, id, event), for example Buttons(Master_Keypad, 5,
            ' "Released").
            Dim buttonssub_string As String = "Buttons(" & keypad & ", " & buttonid & ", " & command & ")"
            Return buttonssub_string
        End Function

        Private Function GetKnobTriggersScript() As System.Text.StringBuilder
            Dim knobtriggers As New System.Text.StringBuilder()

            Dim tmp_str As String = String.Empty
            Dim up_val_name As String = String.Empty
            Dim down_val_name As String = String.Empty

            Dim uptrigger As KnobTrigger = Nothing
            Dim downtrigger As KnobTrigger = Nothing

            tmp_str = String.Empty 'Dec

            'IT WILL GO LIKE "UP" FROM 1 TO 9 AND DOIN IN LOOP FUNCTION WITH CURRENT CONTROL DEVICE
            For slaveidx As Integer = 0 To masterController.ControlModules.Count

                ' slaveidx runs from 0 to Count inclusive: 0 is the master and k is
                ' ControlModules(k - 1). Knob names are "Master_Knob_<id>" or "Slave<slaveidx +
                ' 1>_Knob_<id>", and the knob trigger is looked up on device slaveidx + 1, or on
                ' SameAsID for a copying slave.
                Dim cm As ControlModule
                If slaveidx = 0 Then 'This mean master controller
                    cm = masterController
                Else
                    cm = masterController.ControlModules.Item(slaveidx - 1)
                End If

                ' Only the first front panel's knobs are read, up to VolumeKnobsCount.
                For i As Integer = 0 To cm.ControlDevice.VolumeKnobsCount - 1

                    '1. get the port name and prepare to Dec
                    Dim idx As Integer = cm.ControlDevice.FrontPanel(0).Knobs(i).Id
                    If TypeOf cm Is MasterController Then
                        tmp_str = "Master_Knob_" & idx.ToString()
                    Else
                        tmp_str = "Slave" & (slaveidx + 1).ToString() & "_Knob_" & idx.ToString()
                    End If

                    '2. find TRIGGER up or down (T<n>_U or T<n>_D), take the first apropriate trigger(e.g. doesn't matter if T2 or T5 targeted) 
                    If cm.SameAsID = -1 Then 'This mean master controller
                        uptrigger = masterController.Triggers.GetKnobTrigger(idx, slaveidx + 1, True)
                        downtrigger = masterController.Triggers.GetKnobTrigger(idx, slaveidx + 1, False)

                    Else
                        uptrigger = masterController.Triggers.GetKnobTrigger(idx, cm.SameAsID, True)
                        downtrigger = masterController.Triggers.GetKnobTrigger(idx, cm.SameAsID, False)
                    End If

                    'If found some of up and down or all two
                    If Not uptrigger Is Nothing Or Not downtrigger Is Nothing Then
                        'Creating script with up or down or both triggers in one line.
                        Dim tabstr = "" & vbTab & vbTab
                        ' The generated code reads the turn amount, then runs the up actions once
                        ' per step while it is positive, or the down actions once per step while
                        ' it is negative: an offset of 3 runs the up actions three times and -2
                        ' the down actions twice. A zero offset enters the Else branch, where the
                        ' WHILE does not run.
                        Dim sb As String = tabstr & "knob_offset = get_data(" & tmp_str & ")" & vbCrLf
                        sb = sb & tabstr & "IF (knob_offset > 0)" & vbCrLf
                        If Not uptrigger Is Nothing Then
                            sb = sb & tabstr & vbTab & "WHILE (knob_offset > 0)" & vbCrLf
                            sb = sb & tabstr & vbTab & vbTab & "knob_offset = knob_offset - 1" & vbCrLf
                            sb = sb & Me.GetTriggerScript(uptrigger, True, tabstr & vbTab & vbTab).ToString()
                            sb = sb & tabstr & vbTab & "EndWhile" & vbCrLf
                        End If
                        If Not downtrigger Is Nothing Then
                            sb = sb & tabstr & "Else" & vbCrLf
                            sb = sb & tabstr & vbTab & "WHILE (knob_offset < 0)" & vbCrLf
                            sb = sb & tabstr & vbTab & vbTab & "knob_offset = knob_offset + 1" & vbCrLf
                            sb = sb & Me.GetTriggerScript(downtrigger, True, tabstr & vbTab & vbTab).ToString()
                            sb = sb & tabstr & vbTab & "EndWhile" & vbCrLf
                        End If
                        sb = sb & tabstr & "EndIF" & vbCrLf
                        Dim whentocompare = "was_data_received(" & tmp_str & ")"
                        knobtriggers.Append(GetExecuteWhenever(whentocompare, sb))
                    End If
                Next
            Next

            Return knobtriggers
        End Function

        Private Function GetIRInTriggersScript() As System.Text.StringBuilder
            Dim irintriggers As New System.Text.StringBuilder()

            Dim triggersofirin As New List(Of ButtonTrigger)
            Dim irdevid As String
            ' For each IR-In slave with button triggers, one reading from IR_IN_<ID> goes into
            ' IRVal, and each trigger whose ButtonID equals it runs.
            For Each cm As ControlModule In masterController.ControlModules
                If cm.ControlDevice.SlaveType = ControlDevice.DeviceSlaveType.IRInSlave Then
                    triggersofirin.Clear()
                    masterController.Triggers.GetButtonTriggersByIRIN(cm.ID, triggersofirin)

                    If triggersofirin.Count > 0 Then
                        irdevid = "IR_IN_" & cm.ID
                        '1 - Set 
                        Dim tabstr = "" & vbTab & vbTab
                        Dim sb As String = tabstr & "IRVal = get_data(" & irdevid & ")" & vbCrLf
                        For Each trig As ButtonTrigger In triggersofirin
                            sb = sb & tabstr & "IF (IRVal == " & trig.ButtonID.ToString() & ")" & vbCrLf
                            sb = sb & Me.GetTriggerScript(trig, True, tabstr & vbTab).ToString()
                            sb = sb & tabstr & "EndIF" & vbCrLf
                        Next
                        Dim whentocompare = "was_data_received(" & irdevid & ")"
                        irintriggers.Append(GetExecuteWhenever(whentocompare, sb))
                    End If
                End If
            Next

            Return irintriggers
        End Function

        Private Function GetADIOTriggersScript() As System.Text.StringBuilder
            Dim adioinputs As New System.Text.StringBuilder()

            Dim triggersofadio As New List(Of ADIOTrigger)

            Dim machineid As Integer
            Dim digvalnotnull As String
            Dim with_timer As Boolean
            Dim with_actions As Boolean

            'Creating the trigger scripts.
            For Each port In masterController.Ports
                ' Only master ADIO ports are handled, named "ADIO_1<Id>" as in PROGRAM.
                If port.PortType = PortsInfo.PortType.ADIO Then
                    Dim adioport As AdioPort = CType(port, AdioPort)
                    with_actions = False
                    triggersofadio.Clear()
                    masterController.Triggers.GetADIOTriggersByPort(port.PortAddress, triggersofadio)
                    If triggersofadio.Count > 0 Then
                        Dim offTimer As TimerTrigger = Nothing
                        Dim onTimer As TimerTrigger = Nothing

                        machineid = port.PortAddress.Id
                        Dim portname As String = System.Enum.GetName(GetType(PortsInfo.PortType), port.PortType) + "_" + "1" & machineid

                        Dim tabstr = "" & vbTab & vbTab
                        digvalnotnull = tabstr & "dig_value = get_data(" + portname + ");" & vbCrLf

                        ' Only the last High_For_Time and the last Low_For_Time trigger of a port
                        ' are kept; each becomes a TimerTrigger sharing that trigger's actions and
                        ' named like the timer declared in PROGRAM.
                        For Each trig In triggersofadio
                            If trig.AdioMode = ADIOMode.High_For_Time Then
                                onTimer = New TimerTrigger
                                onTimer.MacroName = portname & "_High"
                                onTimer.Minutes = trig.Minutes
                                onTimer.Seconds = trig.Seconds
                                onTimer.ActionList = trig.ActionList

                            ElseIf trig.AdioMode = ADIOMode.Low_For_Time Then
                                offTimer = New TimerTrigger
                                offTimer.MacroName = portname & "_Low"
                                offTimer.Minutes = trig.Minutes
                                offTimer.Seconds = trig.Seconds
                                offTimer.ActionList = trig.ActionList

                            End If
                        Next
                        with_timer = Not onTimer Is Nothing
                        Dim without_timer As Boolean = Not offTimer Is Nothing

                        ' A reading above zero starts the _High timer and stops _Low; a reading at
                        ' or below zero does the reverse. So the _High timer runs only while the
                        ' input reads high, and its Timer_Exceed block with the trigger's time is
                        ' written further down.
                        If with_timer Or without_timer Then
                            digvalnotnull = digvalnotnull + tabstr & "IF (dig_value > 0)" & vbCrLf
                            If with_timer Then
                                digvalnotnull = digvalnotnull & tabstr & vbTab & GetTimerCommand(portname + "_High", True) & vbCrLf
                            End If
                            If without_timer Then
                                digvalnotnull = digvalnotnull & tabstr & vbTab & GetTimerCommand(portname + "_Low", False) & vbCrLf
                            End If
                            digvalnotnull = digvalnotnull & tabstr & "EndIF" & vbCrLf
                            digvalnotnull = digvalnotnull + tabstr & "IF (dig_value <= 0)" & vbCrLf
                            If without_timer Then
                                digvalnotnull = digvalnotnull & tabstr & vbTab & GetTimerCommand(portname + "_Low", True) & vbCrLf
                            End If
                            If with_timer Then
                                digvalnotnull = digvalnotnull & tabstr & vbTab & GetTimerCommand(portname + "_High", False) & vbCrLf
                            End If
                            digvalnotnull = digvalnotnull & tabstr & "EndIF" & vbCrLf
                        End If

                        Dim string_to_compare As String = "old_dig_value" & port.PortAddress.Id.ToString()

                        For Each trig As ADIOTrigger In triggersofadio
                            If trig.ActionList.Count > 0 Then
                                with_actions = True
                                ' Edge modes test only the new level. Threshold modes also test
                                ' old_dig_value so the actions run when the value enters the range
                                ' rather than on every reading inside it. Example Higher_Than with
                                ' UpperThreshold 2.5: cmp is 250, and a reading of 260 runs the
                                ' actions only if the previous reading was negative (none yet) or
                                ' at most 250.
                                If trig.AdioMode = ADIOMode.Low_To_High Then
                                    digvalnotnull = digvalnotnull + tabstr & "IF (dig_value > 0)" & vbCrLf
                                    digvalnotnull = digvalnotnull & Me.GetTriggerScript(trig, True, tabstr & vbTab).ToString()
                                    digvalnotnull = digvalnotnull & tabstr & "EndIF" & vbCrLf
                                ElseIf trig.AdioMode = ADIOMode.High_To_Low Then
                                    digvalnotnull = digvalnotnull + tabstr & "IF (dig_value <= 0)" & vbCrLf
                                    digvalnotnull = digvalnotnull & Me.GetTriggerScript(trig, True, tabstr & vbTab).ToString()
                                    digvalnotnull = digvalnotnull & tabstr & "EndIF" & vbCrLf
                                ElseIf trig.AdioMode = ADIOMode.Higher_Than Then
                                    Dim cmp As Integer = CInt(trig.UpperThreshold * 100)
                                    digvalnotnull = digvalnotnull + tabstr & "IF (dig_value > " & cmp.ToString & " && (" & string_to_compare & " < 0 || " _
                                                                           & string_to_compare & " <= " + cmp.ToString & "))" & vbCrLf
                                    digvalnotnull = digvalnotnull & Me.GetTriggerScript(trig, True, tabstr & vbTab).ToString()
                                    digvalnotnull = digvalnotnull & tabstr & "EndIF" & vbCrLf
                                ElseIf trig.AdioMode = ADIOMode.Lower_Than Then
                                    Dim cmp As Integer = CInt(trig.LowerThreshold * 100)
                                    digvalnotnull = digvalnotnull + tabstr & "IF (dig_value < " & cmp.ToString & " && (" & string_to_compare & " < 0 || " _
                                                                           & string_to_compare & " >= " & cmp.ToString & "))" & vbCrLf
                                    digvalnotnull = digvalnotnull & Me.GetTriggerScript(trig, True, tabstr & vbTab).ToString()
                                    digvalnotnull = digvalnotnull & tabstr & "EndIF" & vbCrLf
                                ElseIf trig.AdioMode = ADIOMode.Between_Levels Then
                                    Dim lowCmp As Integer = CInt(trig.LowerThreshold * 100)
                                    Dim upCmp As Integer = CInt(trig.UpperThreshold * 100)

                                    digvalnotnull = digvalnotnull + tabstr & "IF ((dig_value < " & upCmp.ToString _
                                        & " && dig_value > " & lowCmp.ToString & ") && ( " _
                                        & string_to_compare & " < 0 || " & string_to_compare & " >= " & upCmp.ToString & " || " & string_to_compare & " <= " _
                                        & lowCmp.ToString & "))" & vbCrLf

                                    digvalnotnull = digvalnotnull & Me.GetTriggerScript(trig, True, tabstr & vbTab).ToString()
                                    digvalnotnull = digvalnotnull & tabstr & "EndIF" & vbCrLf
                                End If
                            End If
                        Next
                        ' Analog ports keep the current reading as the previous one for the next
                        ' comparison; digital ports leave old_dig_value alone.
                        If Not adioport.Properties.Isdigital Then
                            digvalnotnull = digvalnotnull & tabstr & string_to_compare & " = dig_value" & vbCrLf
                        End If

                        Dim expression_to_compare As String = "was_data_received(" + portname + ")"
                        ' The reading block is written only when some trigger on the port has
                        ' actions; the timer blocks follow in any case.
                        If with_actions = True Then
                            adioinputs.Append(GetExecuteWhenever(expression_to_compare, digvalnotnull))
                        End If

                        If Not offTimer Is Nothing Then
                            adioinputs.Append(GetTimerTriggerScript(offTimer))
                        End If

                        If Not onTimer Is Nothing Then
                            adioinputs.Append(GetTimerTriggerScript(onTimer))
                        End If

                    End If 'adio triggers exist
                End If 'adio port
            Next 'ports

            Return adioinputs

        End Function

        Private Function GetMonitorEventsAndQueriesTriggersScript() As System.Text.StringBuilder
            Dim mltrig As New System.Text.StringBuilder

            Dim listofmonitorevents As New List(Of MonitorEventsTrigger)
            Dim listofqueries As New List(Of QueryTrigger)

            'Quering and monitoring events.
            For Each port In masterController.Ports
                ' For each master serial or Ethernet port with replies or queries, one
                ' EXECUTE_WHENEVER drains incoming data in a While loop into PortInputArr and
                ' tests it first against each query, then against each monitored reply.
                If port.PortType = PortsInfo.PortType.RS232 _
                        Or port.PortType = PortsInfo.PortType.RS485 _
                        Or port.PortType = PortsInfo.PortType.Ethernet Then

                    listofmonitorevents.Clear()
                    masterController.Triggers.GetMonitorEventsTriggersByPort(port.PortAddress, listofmonitorevents)
                    listofqueries.Clear()
                    masterController.Triggers.GetQueryTriggersByPortPerQuery(port.PortAddress, listofqueries)
                    If listofmonitorevents.Count > 0 Or listofqueries.Count > 0 Then
                        Dim indexcounter As Integer = 1
                        Dim machineid = port.PortAddress.Id
                        Dim portname As String = System.Enum.GetName(GetType(PortsInfo.PortType), port.PortType) + "_" + "1" & machineid

                        Dim tabstr = "" & vbTab & vbTab
                        Dim multivar As String = tabstr + "While(Was_Data_Received(" & portname & "))" & vbCrLf
                        tabstr = tabstr & vbTab


                        multivar = multivar & tabstr & "Array_get_data(" & portname & ",PortInputArr)" & vbCrLf


                        For Each queryname In listofqueries
                            Dim containsArrayName As String = queryname.PortAction.QueryName.Replace(" ", "_")
                            ' A time-limited query accepts any data while its WRsp_ flag is 1;
                            ' otherwise the data must contain the ArrayContain_ identifier loaded
                            ' in PROGRAM. Either way QueryMutex is released before parsing.
                            If IsReplyMustComeInTimeInterval(queryname) Then
                                multivar = multivar & tabstr + "IF (" & GetWaitRespVar(queryname) & " == 1)" & vbCrLf
                            Else
                                Dim tempPortName As String = System.Enum.GetName(GetType(PortsInfo.PortGroupId), queryname.PortAction.PortAddress.GroupId) & _
                                                            "_" & queryname.PortAction.PortAddress.MachineId & queryname.PortAction.PortAddress.Id
                                Dim containsArray As String = "ArrayContain_" & containsArrayName
                                multivar = multivar & tabstr + "IF (Array_Contains(PortInputArr," + containsArray + "))" & vbCrLf
                            End If
                            multivar = multivar & tabstr & vbTab & "QueryMutex = 0" & vbCrLf

                            Dim kdrName As String = ports_dictionary(portname) & ".kdr"
                            kdrName = kdrName.Replace(":", "-")

                            ' Text queries turn the reply into an array and use it as a key into
                            ' the Name_T table; other queries parse a number with the Name_F
                            ' format and map it through the table's rules.
                            If queryname.IsTextQuery Then
                                multivar = multivar & tabstr & vbTab & "Array_By_Format(ResultArray, PortInputArr, """ + kdrName + """,""Query_Formats"",""" + GetQueryToFormatsVar(containsArrayName) + """)" & vbCrLf
                                ' in case TEXT, the resultArray is key
                                multivar = multivar & tabstr & vbTab & "TableResult = Key_from_Table(ResultArray, """ + kdrName + """,""" + GetQueryToTableVar(containsArrayName) + """)" & vbCrLf
                            Else
                                ' in case NONE TEXT, the resultArray is value
                                multivar = multivar & tabstr & vbTab & "QueryResult = Value_By_Format(PortInputArr, """ + kdrName + """,""Query_Formats"",""" + GetQueryToFormatsVar(containsArrayName) + """)" & vbCrLf
                                multivar = multivar & tabstr & vbTab & "TableResult = Key_from_Rules(QueryResult, """ + kdrName + """,""" + GetQueryToTableVar(containsArrayName) + """)" & vbCrLf

                            End If
                            Dim list_of_query_triggers As New List(Of QueryTrigger)
                            masterController.Triggers.GetQueryTriggersByPortAndName(queryname.PortAction.PortAddress, queryname.PortAction.QueryName, list_of_query_triggers)
                            ' TableResult is one more than a trigger's ResultID, so ResultID 0
                            ' runs on 1, and 0 means no match and runs the no-match triggers.
                            ' Matched triggers also stop their reply and comm-error timers.
                            ' Comm-error triggers are written in the retry block instead.
                            For Each trg As QueryTrigger In list_of_query_triggers
                                If trg.IsCommErr = False Then
                                    If trg.IsNoMatch = False Then
                                        multivar = multivar & tabstr & vbTab & "If (TableResult == " & CStr(trg.ResultID + 1) & ")" & vbCrLf
                                        If IsReplyMustComeInTimeInterval(trg) Then
                                            multivar = multivar & tabstr & vbTab & vbTab & "timer_stop(" & GetRespTimerVar(trg) & ")" & vbCrLf
                                            multivar = multivar & tabstr & vbTab & vbTab & GetWaitRespVar(trg) & " = 0" & vbCrLf
                                        End If
                                        If trg.HasCommErr = True Then
                                            multivar = multivar & tabstr & vbTab & vbTab & "timer_stop(" & GetQueryTimerVar(trg) & ")" & vbCrLf
                                        End If


                                        multivar = multivar & Me.GetTriggerScript(trg, True, tabstr & vbTab & vbTab).ToString()
                                        multivar = multivar & tabstr & vbTab & "EndIf" & vbCrLf
                                    Else
                                        multivar = multivar & tabstr & vbTab & "If (TableResult == 0)" & vbCrLf
                                        If trg.HasCommErr = True Then
                                            multivar = multivar & tabstr & vbTab & vbTab & "timer_stop(" & GetQueryTimerVar(trg) & ")" & vbCrLf
                                        End If

                                        multivar = multivar & Me.GetTriggerScript(trg, True, tabstr & vbTab & vbTab).ToString()
                                        multivar = multivar & tabstr & vbTab & "EndIf" & vbCrLf
                                    End If
                                End If
                            Next
                            multivar = multivar & tabstr & "EndIf" & vbCrLf
                        Next


                        ' Monitored replies compare the whole input with their "<port>_IN_<n>"
                        ' array, numbered from 1 as in PROGRAM.
                        For Each mel As MonitorEventsTrigger In listofmonitorevents
                            Dim arrayName As String = portname & "_IN_" & indexcounter.ToString
                            multivar = multivar & tabstr & "IF (Array_Equals(PortInputArr," + arrayName & "))" & vbCrLf
                            multivar = multivar & Me.GetTriggerScript(mel, True, tabstr & vbTab).ToString()
                            multivar = multivar & tabstr & "EndIf" & vbCrLf
                            indexcounter += 1
                        Next

                        multivar = multivar & "" & vbTab & vbTab & "EndWhile" & vbCrLf

                        Dim portnumbercompare As String = "was_data_received(" + portname + ")"

                        mltrig.Append(GetExecuteWhenever(portnumbercompare, multivar))
                    End If
                End If
            Next


            'Querying by timer
            listofqueries.Clear()
            ' Each query gets an Execute_Every(Frequency) block that raises QRun_ only while QAct_
            ' is 1, so a query action switching QAct_ off stops the polling.
            masterController.Triggers.GetQueryTriggersPerQuery(listofqueries)
            For Each query As QueryTrigger In listofqueries

                mltrig.Append("Execute_Every(" & query.Frequency.ToString() & ")" & vbCrLf)

                mltrig.Append("" & vbTab & "If (" + GetQueryActiveVar(query) + " == 1)" & vbCrLf)
                mltrig.Append("" & vbTab & vbTab & GetQueryToRunVar(query) & " = 1" & vbCrLf)
                mltrig.Append("" & vbTab & "EndIf" & vbCrLf)

                mltrig.Append("EndExecute" & vbCrLf)

            Next
            Dim querievariablename As String
            ' The send block runs when QRun_ is 1 and QueryMutex is free: it takes the mutex,
            ' clears QRun_, resets the retries and starts QTmr_ when comm-error handling exists,
            ' raises WRsp_ and starts RTmr_ for a time limit, then sends "Name_Q". QueryMutex is
            ' one variable for all queries, so while it is held no other query is sent.
            For Each query As QueryTrigger In listofqueries
                querievariablename = query.PortAction.QueryName.Replace(" ", "_").Replace("-", "_")
                '1. If a Var change (done in the timer), send a query to the port
                mltrig.Append("Execute_Whenever(" & GetQueryToRunVar(query) & "==1)" & vbCrLf)
                mltrig.Append("" & vbTab & "If(QueryMutex == 0)" & vbCrLf)
                mltrig.Append("" & vbTab & vbTab & "QueryMutex = 1" & vbCrLf)
                mltrig.Append("" & vbTab & vbTab & GetQueryToRunVar(query) & " = 0" & vbCrLf)
                If query.HasCommErr = True Then
                    mltrig.Append("" & vbTab & vbTab & GetQueryRetriesVar(query) & " = 0" & vbCrLf)
                    mltrig.Append("" & vbTab & vbTab & "timer_start(" & GetQueryTimerVar(query) & ")" & vbCrLf)
                End If
                If IsReplyMustComeInTimeInterval(query) Then
                    mltrig.Append("" & vbTab & vbTab & GetWaitRespVar(query) & " = 1" & vbCrLf)
                    mltrig.Append("" & vbTab & vbTab & "timer_start(" & GetRespTimerVar(query) & ")" & vbCrLf)
                End If
                'send query

                Dim probportname As String = System.Enum.GetName(GetType(PortsInfo.PortGroupId), query.PortAction.PortAddress.GroupId) & _
                            "_" & query.PortAction.PortAddress.MachineId & query.PortAction.PortAddress.Id
                mltrig.Append("" & vbTab & vbTab & "Send_Command(" & probportname & ",""" + querievariablename + "_Q"")" & vbCrLf)

                mltrig.Append("" & vbTab & "EndIf" & vbCrLf)
                mltrig.Append("EndExecute" & vbCrLf)
            Next

            'comm err - by timer
            For Each query As QueryTrigger In listofqueries
                ' When QTmr_ passes WaitPeriod * 1000 (3 becomes 3000) the query is resent until
                ' NumRetries resends were made; then the mutex is freed and the comm-error
                ' triggers run. Example NumRetries 2: one normal send plus two resends before the
                ' comm-error actions.
                If query.HasCommErr = True Then
                    querievariablename = query.PortAction.QueryName.Replace(" ", "_").Replace("-", "_")
                    mltrig.Append("Execute_Whenever(Timer_Exceed(" & GetQueryTimerVar(query) & "," & CStr(query.WaitPeriod * 1000) & "))" & vbCrLf)
                    mltrig.Append("" & vbTab & "timer_stop(" & GetQueryTimerVar(query) & ")" & vbCrLf)
                    mltrig.Append("" & vbTab & "If (" & GetQueryRetriesVar(query) & "<" & CStr(query.NumRetries) & ")" & vbCrLf)
                    mltrig.Append("" & vbTab & vbTab & GetQueryRetriesVar(query) & " = " & GetQueryRetriesVar(query) & " + 1" & vbCrLf)
                    mltrig.Append("" & vbTab & vbTab & "timer_start(" & GetQueryTimerVar(query) & ")" & vbCrLf)
                    mltrig.Append("" & vbTab & vbTab & "QueryMutex = 1" & vbCrLf)

                    Dim probportname As String = System.Enum.GetName(GetType(PortsInfo.PortGroupId), query.PortAction.PortAddress.GroupId) & "_" & query.PortAction.PortAddress.MachineId & query.PortAction.PortAddress.Id
                    mltrig.Append("" & vbTab & vbTab & "Send_Command(" & probportname & ",""" + querievariablename + "_Q"")" & vbCrLf)
                    mltrig.Append("" & vbTab & "Else" & vbCrLf)
                    mltrig.Append("" & vbTab & vbTab & "QueryMutex = 0" & vbCrLf)
                    'lets check if there is Comm Err Trigger
                    Dim list_of_query_triggers As New List(Of QueryTrigger)
                    masterController.Triggers.GetQueryTriggersByPortAndName(query.PortAction.PortAddress, query.PortAction.QueryName, list_of_query_triggers)
                    For Each trg As QueryTrigger In list_of_query_triggers
                        If trg.IsCommErr = True Then
                            mltrig.Append(GetTriggerScript(trg, True, "" & vbTab & vbTab))
                        End If
                    Next
                    mltrig.Append("" & vbTab & "EndIf" & vbCrLf)
                    mltrig.Append("EndExecute" & vbCrLf)
                End If
                ' The reply time limit is the driver query's MaxAllowedTimeInterval used as the
                ' Timer_Exceed value; on expiry the wait flag and mutex are cleared without
                ' running any trigger.
                If IsReplyMustComeInTimeInterval(query) Then
                    mltrig.Append("Execute_Whenever(Timer_Exceed(" + GetRespTimerVar(query) + "," & CStr(GetQueryMaxAllowedTimeIntervalByQueryTrigger(query)) & "))" & vbCrLf)
                    mltrig.Append("" & vbTab & vbTab & "timer_stop(" & GetRespTimerVar(query) & ")" & vbCrLf)
                    mltrig.Append("" & vbTab & vbTab & GetWaitRespVar(query) & " = 0" & vbCrLf)
                    mltrig.Append("" & vbTab & vbTab & "QueryMutex = 0" & vbCrLf)
                    mltrig.Append("EndExecute" & vbCrLf)
                End If
            Next

            Return mltrig
        End Function

        'returns the trigger script as explained earlier for button triggers
        Private Function GetButtonTriggerScript(ByVal trigger As ButtonTrigger) As String
            ' Writes one EXECUTE_WHENEVER for the trigger's own keypad, plus one for each slave
            ' whose sameas_dictionary entry equals the trigger's DeviceID, on keypad
            ' "Keypad:<position + 1>:1". The keypad value has to be registered: IndexOfValue
            ' returns -1 for a missing value and SortedList.GetKey throws
            ' ArgumentOutOfRangeException on it.
            Dim triggerstring As String = String.Empty

            Dim button_state_as_string = String.Empty

            ' IR-In button triggers are written by GetIRInTriggersScript instead.
            If trigger.BtnTriggerType = ButtonTriggerType.IRIn Then
                Return button_state_as_string
            End If

            Dim trgGroup As New List(Of String)
            Dim list_of_codes As New List(Of String)
            Dim keypad As String = ports_dictionary.GetKey(ports_dictionary.IndexOfValue("Keypad:" & trigger.DeviceID & ":1"))

            ' Hold fires on "Hold", Toggle and States on "Released"; any other type passes an
            ' empty event argument.
            If trigger.BtnTriggerType = ButtonTriggerType.Hold Then
                button_state_as_string = """Hold"""
            End If
            If trigger.BtnTriggerType = ButtonTriggerType.Toggle Then
                button_state_as_string = """Released"""
            End If
            If trigger.BtnTriggerType = ButtonTriggerType.States Then
                button_state_as_string = """Released"""
            End If

            Dim whentoexecute As String = GetButtonsSub(keypad, trigger.ButtonID, button_state_as_string)
            For j As Integer = -1 To _parent.sameas_dictionary.Count - 1
                'if Control 2,3 4..... 
                If j >= 0 Then
                    'and if trigger for Control2 is not for Control 1 and added but for control 2 and added
                    If (Me._parent.sameas_dictionary(j) = trigger.DeviceID) Then 'keypad name without "()"
                        keypad = ports_dictionary.GetKey(ports_dictionary.IndexOfValue("Keypad:" & (j + 1) & ":1"))
                        whentoexecute = GetButtonsSub(keypad, trigger.ButtonID, button_state_as_string)
                    Else
                        whentoexecute = String.Empty 'keypad name without "()"
                    End If
                End If

                If Not String.IsNullOrEmpty(whentoexecute) Then
                    'Setting execute_when
                    Dim togglemacro As String

                    'Sending trigger to triggerscript as list.
                    If trigger.BtnTriggerType = ButtonTriggerType.Toggle And trigger.ToggleTotalNumber > 1 Then
                        ' Toggle: one action list per toggle number 1 to ToggleTotalNumber, picked
                        ' at run time by the Toggle<dev><btn> counter. States: one list per state,
                        ' picked by State<dev><btn>. Everything else gets one plain block.
                        togglemacro = "Toggle" + trigger.DeviceID.ToString() + trigger.ButtonID.ToString()
                        For i As Integer = 1 To trigger.ToggleTotalNumber
                            list_of_codes.Add(Me.GetTriggerScript(trigger, True, "" & vbTab & vbTab & vbTab, i).ToString)
                        Next

                        'Creating execute when toggle from the trigger script list.
                        triggerstring += Me.GetExecuteWheneverToggle(whentoexecute, trigger.ToggleTotalNumber, togglemacro, list_of_codes)

                    ElseIf trigger.BtnTriggerType = ButtonTriggerType.States Then
                        Dim statemacro As String 'created before
                        statemacro = "State" + trigger.DeviceID.ToString() + trigger.ButtonID.ToString()

                        For i As Integer = 1 To trigger.StatesTotalNumber
                            list_of_codes.Add(Me.GetTriggerScript(trigger, True, "" & vbTab & vbTab & vbTab, i).ToString)
                        Next

                        'Creating execute when toggle from the trigger script list.
                        triggerstring += Me.GetExecuteWheneverStates(whentoexecute, trigger.StatesTotalNumber, statemacro, list_of_codes)


                    ElseIf trigger.BtnTriggerType <> ButtonTriggerType.IRIn Then
                        triggerstring = triggerstring + Me.GetExecuteWhenever(whentoexecute, _
                                                                           Me.GetTriggerScript(trigger, True, "" & vbTab & vbTab, 1).ToString)

                    End If

                End If
            Next


            Return triggerstring
        End Function

        'returns the trigger script for actions
        Private Function GetActionScript(ByVal action As BasicAction, ByVal tabs As String) As String
            ' Returns the action as script text that starts with tabs and ends with a line break.
            ' Keypad, LCD and LED actions are repeated for every slave that copies the target
            ' device, each copy on its own line.
            Dim act_string As String = String.Empty
            Dim offset As Integer = 0
            act_string = act_string & tabs

            If action.Type = ActionType.Keypad Then
                Dim keypadaction As KeypadAction = CType(action, KeypadAction)
                If keypadaction.KeypadType = KeypadActionType.Button Then

                    For Each buttonaction As ButtonAction In keypadaction.Actions
                        Dim keypad As String = ports_dictionary.GetKey(ports_dictionary.IndexOfValue("Keypad:" + buttonaction.KeypadButton.DeviceId.ToString() + ":1"))

                        If buttonaction.BtnActionType = ButtonAction.ButtonActionType.Color Then
                            ' The light state index is State_On (0) plus BtnLightState, looked up
                            ' in ButtonStateName; R, G and B come from the stored ARGB value.
                            act_string = act_string & _
                                    GetSet_Button_ColorSub(keypad, buttonaction.KeypadButton.Index, _
                                                            Color.FromArgb(buttonaction.BtnRGBColor).R, _
                                                            Color.FromArgb(buttonaction.BtnRGBColor).G, _
                                                            Color.FromArgb(buttonaction.BtnRGBColor).B, _
                                                            0, ButtonState.State_On + (buttonaction.BtnLightState))
                        ElseIf buttonaction.BtnActionType = ButtonAction.ButtonActionType.Ignore Then
                            act_string = act_string & GetButtons_IgnoreSub(keypad, buttonaction.KeypadButton.Index, buttonaction.ButtonIgnore)

                        ElseIf buttonaction.BtnActionType = ButtonAction.ButtonActionType.State Then
                            ' The state variable is named from the device id, not the keypad name,
                            ' so it matches the State<dev><btn> counter declared in PROGRAM.
                            act_string = act_string & GetButtons_StateSub(buttonaction.KeypadButton.DeviceId, buttonaction.KeypadButton.Index, buttonaction.ButtonState)

                        End If

                        ' Each slave whose sameas entry equals the button's device gets the same
                        ' action on keypad "Keypad:<position + 1>:1".
                        For offset = 0 To _parent.sameas_dictionary.Count - 1
                            If (_parent.sameas_dictionary(offset) = buttonaction.KeypadButton.DeviceId) Then
                                'CHANGED 22.4.2014 to resolve portDef
                                keypad = ports_dictionary.GetKey(ports_dictionary.IndexOfValue("Keypad:" + CStr(offset + 1) + ":1"))

                                act_string = act_string & Chr(13) + Chr(10)
                                act_string = act_string & tabs

                                If buttonaction.BtnActionType = ButtonAction.ButtonActionType.Color Then
                                    act_string = act_string & _
                                        GetSet_Button_ColorSub(keypad, buttonaction.KeypadButton.Index, _
                                                                Color.FromArgb(buttonaction.BtnRGBColor).R, _
                                                                Color.FromArgb(buttonaction.BtnRGBColor).G, _
                                                                Color.FromArgb(buttonaction.BtnRGBColor).B, _
                                                                0, ButtonState.State_On + (buttonaction.BtnLightState))


                                ElseIf buttonaction.BtnActionType = ButtonAction.ButtonActionType.Ignore Then
                                    act_string = act_string & GetButtons_IgnoreSub(keypad, buttonaction.KeypadButton.Index, buttonaction.ButtonIgnore)

                                ElseIf buttonaction.BtnActionType = ButtonAction.ButtonActionType.State Then
                                    act_string = act_string & GetButtons_StateSub(buttonaction.KeypadButton.DeviceId, buttonaction.KeypadButton.Index, buttonaction.ButtonState)

                                End If
                            End If
                        Next
                        act_string = act_string & Chr(13) + Chr(10)
                        act_string = act_string & tabs

                    Next

                ElseIf keypadaction.KeypadType = KeypadActionType.LCD Then

                    For Each labelaction As LabelAction In keypadaction.Actions
                        ' LCD sections are found by the value "LCD:<device>:<index>" that
                        ' PortDefIni registered.
                        Dim label As String = ports_dictionary.GetKey(ports_dictionary.IndexOfValue("LCD:" + CStr(labelaction.GroupLabelLcd.DeviceId) + ":" + labelaction.GroupLabelLcd.Index.ToString))
                        If labelaction.LblActionType = LabelAction.LabelActionType.Text Then
                            act_string = act_string & GetLCDLabelSetSub(label, labelaction.GroupLabelText)
                        ElseIf labelaction.LblActionType = LabelAction.LabelActionType.Blank Then
                            ' Blank writes eight spaces to clear the label.
                            act_string = act_string & GetLCDLabelSetSub(label, "        ")
                        Else
                            ' Date and time modes go out as a protocol command carrying the label
                            ' index, mode and device id.
                            act_string = act_string & GetLCDDateSetSub(CStr(labelaction.GroupLabelLcd.Index), CStr(labelaction.DateTimeSettings), CStr(labelaction.GroupLabelLcd.DeviceId))
                        End If
                        'for the Slave Devices which are having same setting
                        For offset = 0 To _parent.sameas_dictionary.Count - 1
                            If (_parent.sameas_dictionary(offset) = labelaction.GroupLabelLcd.DeviceId) Then
                                act_string = act_string & Chr(13) + Chr(10)
                                act_string = act_string & tabs
                                label = ports_dictionary.GetKey(ports_dictionary.IndexOfValue("LCD:" + CStr(offset + 1) + ":" + labelaction.GroupLabelLcd.Index.ToString))

                                If labelaction.LblActionType = LabelAction.LabelActionType.Text Then
                                    act_string = act_string & GetLCDLabelSetSub(label, labelaction.GroupLabelText)
                                ElseIf labelaction.LblActionType = LabelAction.LabelActionType.Blank Then
                                    act_string = act_string & GetLCDLabelSetSub(label, "        ")
                                Else
                                    act_string = act_string & GetLCDDateSetSub(CStr(labelaction.GroupLabelLcd.Index), CStr(labelaction.DateTimeSettings), CStr(offset + 1))
                                End If

                            End If
                        Next
                        act_string = act_string & Chr(13) + Chr(10)
                        act_string = act_string & tabs
                    Next
                ElseIf keypadaction.KeypadType = KeypadActionType.Leds Then
                    For Each ledaction As LedAction In keypadaction.Actions

                        ' The LED command goes to the target device id and, for copying slaves, to
                        ' their position plus one.
                        act_string = act_string & GetProtocolCommand(ledaction.DeviceId, ProtocolCommandFromAction(ledaction))

                        For offset = 0 To _parent.sameas_dictionary.Count - 1
                            If (_parent.sameas_dictionary(offset) = ledaction.DeviceId) Then
                                act_string = act_string & Chr(13) + Chr(10)
                                act_string = act_string & tabs
                                act_string = act_string & GetProtocolCommand(offset + 1, ProtocolCommandFromAction(ledaction))
                            End If

                        Next
                        act_string = act_string & Chr(13) + Chr(10)
                        act_string = act_string & tabs

                    Next
                ElseIf keypadaction.KeypadType = KeypadActionType.Panel Then
                    For Each panelaction As PanelAction In keypadaction.Actions
                        ' Panel lock lines end with a bare line break, without the tabs the other
                        ' groups add.
                        act_string = act_string & GetPanelCommand(panelaction.DeviceID, panelaction.PanelLock)
                        act_string = act_string & Chr(13) + Chr(10)
                    Next
                End If

            ElseIf action.Type = ActionType.Port Then
                Dim portaction As PortAction = CType(action, PortAction)
                ' The port name uses the PortType enum name looked up with the GroupId value, plus
                ' MachineId and Id. Command ports send the DriverCommandAlias, so their text
                ' depends on CreateKdrFile having run for this action.
                Dim port As String = System.Enum.GetName(GetType(PortsInfo.PortType), portaction.PortAddress.GroupId) & "_" & portaction.PortAddress.MachineId & portaction.PortAddress.Id

                If portaction.PortAddress.GroupId = 4 Then
                    'relay
                    act_string = act_string & GetRelaySub(port, portaction.RelayCommand)
                ElseIf portaction.PortAddress.GroupId = 6 Then
                    'digital output
                    act_string = act_string & GetADIOOutputSub(port, portaction.RelayCommand)
                Else
                    'command port
                    act_string = act_string + GetPortCommandSub(port, portaction.DriverCommandAlias)
                End If

            ElseIf action.Type = ActionType.Switcher Then
                Dim switcheraction As SwitcherAction = CType(action, SwitcherAction)
                'CHANGED 22.4.2014 to resolve portDef
                Dim switcher As String = ports_dictionary.GetKey(ports_dictionary.IndexOfValue("Switcher:" + CStr(switcheraction.DeviceID) + ":1"))
                act_string = act_string & GetSwitcherCommand(switcher, switcheraction.CommandID)
            ElseIf action.Type = ActionType.Query Then
                Dim queryaction As QueryAction = CType(action, QueryAction)
                ' A query action only sets its QAct_ flag to 1 or 0; polling itself happens in the
                ' Execute_Every blocks.
                act_string = act_string & GetQueryCommand(queryaction)


            ElseIf action.Type = ActionType.PowerAmp Then
                Dim poweraction As PowerAmpAction = CType(action, PowerAmpAction)
                act_string = act_string & GetProtocolCommand(poweraction.DeviceID, ProtocolCommandFromAction(poweraction))

            ElseIf action.Type = ActionType.Delay Then
                Dim delayaction As DelayAction = CType(action, DelayAction)
                act_string = act_string & GetDelay(delayaction.Delay)

            ElseIf action.Type = ActionType.Timer Then
                Dim timeraction As TimerAction = CType(action, TimerAction)
                act_string = act_string & GetTimerCommand(timeraction.TriggerName, timeraction.TimerOn)

            ElseIf action.Type = ActionType.ActionGroup Then
                Dim actiongroupaction As ActionGroupAction = CType(action, ActionGroupAction)
                ' Action groups are looked up by name and expanded inline at the same indent; an
                ' unknown name writes nothing.
                act_string = act_string & GetActionGroupCommands(actiongroupaction.TriggerName, tabs)
            ElseIf action.Type = ActionType.SiteCtrlMsg Then
                Dim SiteMsgctrl As SiteCtrlMsgAction = CType(action, SiteCtrlMsgAction)
                ' Site-control alerts name the port with the static dictionary format.
                Dim port As String = KScript.PortDefIni.GetPortNameAsInPortsDictionary(SiteMsgctrl.PortAddress)

                act_string = act_string & GetSiteCtrlMsgSub(port, _
                                                            SiteMsgctrl.QueryName, _
                                                            SiteMsgctrl.Status, _
                                                            SiteMsgctrl.Message, _
                                                            SiteMsgctrl.UseParsedResponse)

            ElseIf action.Type = ActionType.Table Then
                Dim action_port As TableAction = CType(action, TableAction)
                Dim driverMachine As String = CStr(System.Enum.GetName(GetType(PortsInfo.PortType), action_port.PortAddress.GroupId)) & "_" & action_port.PortAddress.MachineId & action_port.PortAddress.Id
                ' Sends "<table>_" plus the table variable's current value, matching the
                ' "<table>_<n>" lines in the .kdr: table Volume at 2 sends "Volume_2".
                act_string = act_string & GetTableCommandSub(driverMachine, action_port.DriversTableName, action_port.DriversTableName)

            End If

            act_string = act_string & Chr(13) + Chr(10)
            Return act_string
        End Function
        ''' <summary>
        ''' Sets the LEDs according to the table variable's position. A new range starts whenever a
        ''' command's CommandTableLevel exceeds the current range's level. Example levels 0, 0, 2,
        ''' 2, 3: rows 0 to 1 set LEDs 0, rows 2 to 3 set 2, and row 4 sets 3; the last IF uses
        ''' ledOffset, which after the For loop equals the list count, 5.
        ''' </summary>
        Private Function GetLedActionFromTable(ByVal action As TableAction, ByVal tabs As String) As String
            Dim strn As String = String.Empty
            Dim ledOffset As Integer
            Dim prevledSet As Integer = 0
            Dim prevIdx As Integer = 0
            Dim ledAction As New KeypadAction(KeypadActionType.Leds)
            Dim led As New LedAction
            led.DeviceId = action.LedsTableDevice
            led.cw = ActionParts.LedsCommand.Value


            For ledOffset = 0 To action.CommandList.Count - 1
                If action.CommandList(ledOffset).CommandTableLevel > prevledSet Then
                    strn = strn & tabs & "IF (" & action.DriversTableName & " >= " & prevIdx.ToString & " && " & action.DriversTableName & " < "
                    strn = strn & ledOffset.ToString & " )" & Chr(13) + Chr(10)
                    led.LedSet = prevledSet
                    ledAction = New KeypadAction(KeypadActionType.Leds)
                    ledAction.AddLedAction(led, False)
                    strn = strn & GetActionScript(ledAction, tabs & vbTab)
                    strn = strn & tabs & "EndIf" & Chr(13) + Chr(10)
                    prevledSet = action.CommandList(ledOffset).CommandTableLevel
                    prevIdx = ledOffset
                End If
            Next
            strn = strn & tabs & "IF (" & action.DriversTableName & " >= " & prevIdx.ToString & " && " & action.DriversTableName & " < "
            strn = strn & ledOffset.ToString & " )" & Chr(13) + Chr(10)
            led.LedSet = prevledSet
            ledAction = New KeypadAction(KeypadActionType.Leds)
            ledAction.AddLedAction(led, False)
            strn = strn & GetActionScript(ledAction, tabs & vbTab)
            strn = strn & tabs & "EndIf" & Chr(13) + Chr(10)
            Return strn
        End Function
        'returns a trigger script. This script is used for both macro definitions and execute_when triggers
        'toggle defines the toggle to use, if at all. Default is 1
        Private Function GetTriggerScript(ByVal trigger As BasicTrigger, ByVal isTriggersSection As Boolean, ByVal tabstring As String, Optional ByVal toggle As Integer = 1) As System.Text.StringBuilder
            ' Collects the script lines for the actions of one toggle or state; with
            ' isTriggersSection the lines are wrapped in MacroMutex=1 and MacroMutex=0.
            Dim triggerstring As New System.Text.StringBuilder
            Dim trigger_list As New List(Of String)
            Dim it As BasicAction


            Dim _isStates As Boolean = False
            If trigger.Type = TriggerType.Button Then
                Dim t As ButtonTrigger = CType(trigger, ButtonTrigger)
                If t.BtnTriggerType = ButtonTriggerType.States Then
                    _isStates = True
                End If
            End If

            If isTriggersSection Then
                trigger_list.Add(tabstring & "MacroMutex=1" & vbCrLf)
            End If
            'creates a list of commands for every toggle that is defined into the trigger

            For Each it In trigger.GetActionList()

                ' And binds tighter than Or: non-state triggers match actions by ToggleNumber and
                ' state triggers by StateNumber; plain triggers pass 1.
                If Not _isStates And it.ToggleNumber = toggle Or _
                   _isStates And it.StateNumber = toggle Then
                    If it.Type = ActionType.Table Then
                        Dim tblAction As TableAction = CType(it, TableAction)
                        ' After each step the table variable is clamped into 0 to Count - 1: with
                        ' 5 commands it stays between 0 and 4.
                        Dim toggleUpDown As String = CStr(IIf(tblAction.Up, " + 1", " - 1"))

                        trigger_list.Add(tabstring & tblAction.DriversTableName & " = " & tblAction.DriversTableName & toggleUpDown & vbCrLf)

                        Dim tempTblActionindexcounter As Integer = tblAction.CommandList.Count - 1

                        'this will prevent the case were counter will get the value of 256+ (Command list is 256+)                      
                        trigger_list.Add(tabstring & "IF(" & tblAction.DriversTableName & ">" & tempTblActionindexcounter.ToString & ") " & vbCrLf)
                        trigger_list.Add(tabstring & vbTab & tblAction.DriversTableName & "=" & tempTblActionindexcounter.ToString & vbCrLf)
                        trigger_list.Add(tabstring & "EndIf" & vbCrLf)
                        trigger_list.Add(tabstring & "IF(" & tblAction.DriversTableName & "<0) " & vbCrLf)
                        trigger_list.Add(tabstring & vbTab & tblAction.DriversTableName & "=0" & vbCrLf)
                        trigger_list.Add(tabstring & "EndIf" & vbCrLf)
                        If tblAction.LedsTableDevice <> -1 Then
                            trigger_list.Add(GetLedActionFromTable(tblAction, tabstring))
                        End If


                    ElseIf it.Type = ActionType.Port Then
                        Dim memportAction As PortAction = CType(it, PortAction)
                        ' A port action that names a table moves the table variable to this
                        ' command's row, so later up and down steps continue from there. A command
                        ' not found is recorded once in CommandNotInDriverList and no assignment
                        ' is written; the port action line itself is still added below.
                        If Not String.IsNullOrEmpty(memportAction.CommandTableName) Then
                            'CommandTableName hold the name of the table variable name
                            Dim tableUseIndex As Integer = GetTableUseIndex(memportAction)
                            If tableUseIndex >= 0 Then
                                trigger_list.Add(tabstring & memportAction.CommandTableName & " = " & tableUseIndex.ToString() & vbCrLf)
                            Else
                                Dim theErrorString As String = "Table command '" & memportAction.DriversCommandName & "' cannot be found in the driver " _
                                                                & memportAction.DriverManufacturer & "\" & _
                                                                memportAction.DriverModel & "\" & _
                                                                memportAction.DriverRevision

                                If _parent.CommandNotInDriverList Is Nothing Then
                                    _parent.CommandNotInDriverList = New List(Of String)
                                End If
                                If _parent.CommandNotInDriverList.Count = 0 OrElse (Not _parent.CommandNotInDriverList.Any(Function(x) x = theErrorString)) Then
                                    _parent.CommandNotInDriverList.Add(theErrorString)
                                End If
                            End If
                            If memportAction.LedsTableDevice <> -1 Then
                                Dim ledAction As New KeypadAction(KeypadActionType.Leds)
                                Dim led As New LedAction
                                led.DeviceId = memportAction.LedsTableDevice
                                led.cw = ActionParts.LedsCommand.Value
                                led.LedSet = memportAction.CommandTableLevel
                                ledAction.AddLedAction(led, False)
                                trigger_list.Add(GetActionScript(ledAction, tabstring))
                            End If
                        End If

                    End If
                    trigger_list.Add(GetActionScript(it, tabstring))
                End If
            Next '  it
            ' Timer bodies end by stopping their own timer, so each Timer_Start yields one run.
            If trigger.Type = TriggerType.Timer Then
                Dim timertrigger As TimerTrigger = CType(trigger, TimerTrigger)
                trigger_list.Add(tabstring & GetTimerCommand(timertrigger.MacroName, False) & vbCrLf)
            End If

            If isTriggersSection Then
                trigger_list.Add(tabstring & "MacroMutex=0" & vbCrLf)
            End If

            For Each str As String In trigger_list
                triggerstring.Append(str)
            Next

            Return triggerstring
        End Function

        ''' <summary>
        ''' Row index among the revision's usable table commands for CommandTableName (not replies,
        ''' with bytes, flagged for table use), matched by description; it has to line up with the
        ''' row numbers CreateKdrFile writes. The result is -1 when no command matches or anything
        ''' throws.
        ''' </summary>
        Private Function GetTableUseIndex(ByVal portaction As PortAction) As Integer
            Try

                Dim driver As New DriverManager.DriverTreeNode(portaction.DriverManufacturer, _
                                                                portaction.DriverModel, _
                                                                portaction.DriverRevision)
                Dim revision As DriverManager.Revision = driver.GetRevision()
                If revision IsNot Nothing Then
                    Dim tempList = From c As DriverManager.Command In revision.GetCommands() _
                     Where Not c.IsSerialReply AndAlso _
                     Not c.Bytes Is Nothing AndAlso _
                     c.Bytes.Length > 0 AndAlso _
                     c.CommandTableUse = True AndAlso _
                     CType(c.CommandTable, String) = _
                     CType(portaction.CommandTableName, String)

                    Return tempList.ToList().FindIndex(Function(c)
                                                           Return c.Description = portaction.DriversCommandName
                                                       End Function)
                End If
            Catch ex As Exception
            End Try
            Return -1
        End Function
        'return a subroutine for triggers of type Inactivity
        Private Function GetInactivityTriggerScript(ByVal trigger As InactivityTrigger) As String
            Return Me.GetExecuteWhenever(Me.GetInactivitySub(trigger.TimeOut.ToString()), _
                                        Me.GetTriggerScript(trigger, True, "" & vbTab & vbTab, 1).ToString)
        End Function

        'return a subroutine for triggers of type Timer
        Private Function GetTimerTriggerScript(ByVal trigger As TimerTrigger) As String
            ' Minutes and seconds to milliseconds: 1 minute 30 seconds gives 1000 * (30 + 60) =
            ' 90000.
            Dim timeout As Integer = 1000 * (trigger.Seconds + 60 * trigger.Minutes)
            Return GetExecuteWhenever(GetTimerSub(trigger.MacroName, timeout.ToString()), _
                                        GetTriggerScript(trigger, True, "" & vbTab & vbTab, 1).ToString)

        End Function

        'returns a string with a toggle trigger
        Private Function GetExecuteWheneverToggle(ByVal trigger As String, ByVal numtoggles As Integer, ByVal toggleIdentifier As String, ByVal actions As List(Of String)) As String
            ' TempToggle keeps the counter value from before it advances, so a press runs that
            ' toggle's actions while the counter moves on, wrapping from numtoggles back to 1.
            ' Example with 3 toggles: presses run toggles 1, 2, 3, 1. Empty action lists get no IF
            ' block.
            Dim i As Integer
            Dim triggerstring As String = ""
            Dim tabstring As String = "" & vbTab
            triggerstring = "EXECUTE_WHENEVER(" & trigger & ")" & vbCrLf
            triggerstring = triggerstring & tabstring & "TempToggle = " & toggleIdentifier & vbCrLf
            triggerstring = triggerstring & tabstring & "IF(" & toggleIdentifier & "==" & numtoggles.ToString() & ")" & vbCrLf
            tabstring = tabstring & vbTab
            triggerstring = triggerstring & tabstring & "IF(MacroMutex==0)" & vbCrLf
            tabstring = tabstring & vbTab
            triggerstring = triggerstring & tabstring & "MacroMutex = 1" & vbCrLf
            triggerstring = triggerstring & tabstring & toggleIdentifier & " = 1" & vbCrLf
            triggerstring = triggerstring & tabstring & "MacroMutex = 0" & vbCrLf
            tabstring = "" & vbTab & vbTab
            triggerstring = triggerstring & tabstring & "EndIf" & vbCrLf
            tabstring = "" & vbTab
            triggerstring = triggerstring & tabstring & "Else" & vbCrLf
            tabstring = tabstring & vbTab
            triggerstring = triggerstring & tabstring & "IF(MacroMutex==0)" & vbCrLf
            tabstring = tabstring & vbTab
            triggerstring = triggerstring & tabstring & "MacroMutex = 1" & vbCrLf
            triggerstring = triggerstring & tabstring & vbTab & toggleIdentifier & " = " & toggleIdentifier & " + 1 " & vbCrLf
            triggerstring = triggerstring & tabstring & "MacroMutex = 0" & vbCrLf
            tabstring = "" & vbTab & vbTab
            triggerstring = triggerstring & tabstring & "EndIf" & vbCrLf
            tabstring = "" & vbTab
            triggerstring = triggerstring & tabstring & "EndIf" & vbCrLf
            For i = 1 To numtoggles
                If actions.Item(i - 1).Length > 0 Then
                    triggerstring = triggerstring & tabstring & "IF(TempToggle==" & i.ToString & ")" & vbCrLf
                    tabstring = tabstring & vbTab
                    triggerstring = triggerstring & tabstring & "IF(MacroMutex==0)" & vbCrLf
                    triggerstring = triggerstring & actions.Item(i - 1)
                    triggerstring = triggerstring & tabstring & "EndIf" & vbCrLf
                    tabstring = "" & vbTab
                    triggerstring = triggerstring & tabstring & "EndIf" & vbCrLf
                End If
            Next i
            tabstring = "" & vbTab
            triggerstring = triggerstring & "ENDEXECUTE" & vbCrLf
            Return triggerstring
        End Function
        Private Function GetExecuteWheneverStates(ByVal trigger As String, ByVal numstates As Integer, _
            ByVal statedentifier As String, ByVal actions As List(Of String)) As String


            ' Builds IF(state==1) ... ELSE IF(state==2) ..., where each ELSE opens a nested IF, so
            ' after the last state numstates EndIf lines close them all: three states end with
            ' three EndIf. The counter is not advanced here; state actions set it.
            Dim i As Integer, j As Integer
            Dim triggerstring As String = ""
            Dim tabstring As String = "" & vbTab
            triggerstring = "EXECUTE_WHENEVER(" & trigger & ")" & vbCrLf

            For i = 1 To numstates
                If actions.Item(i - 1).Length > 0 Then
                    triggerstring = triggerstring & tabstring & "IF(" & statedentifier & "==" & i.ToString & ")" & vbCrLf
                    tabstring = tabstring & vbTab
                    triggerstring = triggerstring & tabstring & "IF(MacroMutex==0)" & vbCrLf
                    triggerstring = triggerstring & actions.Item(i - 1)
                    triggerstring = triggerstring & tabstring & "EndIf" & vbCrLf
                    tabstring = "" & vbTab

                    If i < numstates Then
                        triggerstring = triggerstring & tabstring & "ELSE" & vbCrLf
                    Else
                        For j = 1 To numstates
                            triggerstring = triggerstring & tabstring & "EndIf" & vbCrLf
                        Next
                    End If


                End If
            Next i

            triggerstring = triggerstring & "ENDEXECUTE" & vbCrLf
            Return triggerstring
        End Function
        'returns a string with a trigger
        Private Function GetExecuteWhenever(ByVal trigger As String, ByVal actions As String) As String
            ' Wraps a condition and its body so the body runs only while MacroMutex is 0.
            Dim triggerstring As String
            Dim tabstring As String = "" & vbTab
            triggerstring = "EXECUTE_WHENEVER(" & trigger & ")" & vbCrLf
            triggerstring = triggerstring & tabstring & "IF(MacroMutex==0)" & vbCrLf
            tabstring = tabstring & vbTab
            triggerstring = triggerstring & actions
            tabstring = "" & vbTab
            triggerstring = triggerstring & tabstring & "EndIf" & vbCrLf
            triggerstring = triggerstring & "ENDEXECUTE" & vbCrLf
            Return triggerstring
        End Function

        'get the SUB - Keypad
        'Keypad_<deviceid>_<buttonid>_RGB

        Private Function GetSet_Button_ColorSub(ByVal keypad As String, ByVal buttonID As Integer, _
                                                 ByVal red As Integer, ByVal green As Integer, ByVal blue As Integer, _
                                                 ByVal off_light As Integer, ByVal State As ButtonState) As String
            Dim buttonrgb_string As String = "Set_Button_Color(" & keypad & "," & buttonID & "," & red & "," & green & "," & blue & "," & off_light & ",""" & ButtonStateName(CInt(State)) & """)"
            Return buttonrgb_string
        End Function

        Private Function GetButtons_IgnoreSub(ByVal keypad As String, ByVal buttonID As Integer, _
                                                ByVal ignore As Boolean) As String

            Dim butignore_string As String = "Buttons_Ignore" & "(" _
                & keypad & "," & _
                buttonID & "," & _
                """" & (IIf(ignore, "On", "Off")) & """" & ")"

            Return butignore_string
        End Function
        Private Function GetSiteCtrlMsgSub(ByVal port As String, ByVal query As String, ByVal status As String, ByVal message As String, ByVal useparesdres As Boolean) As String
            ' Double quotes are removed so the message cannot end the script string early. With
            ' the parsed response the line becomes Alert("port,query,status," + QueryResult ),
            ' sending the last parsed query value instead of the message.
            message = message.Replace("""", String.Empty)
            Dim SiteCtrlMsg_string As String
            If useparesdres Then
                SiteCtrlMsg_string = "Alert(""" & port & "," & query & "," & status & ",""" + "+ QueryResult )"
            Else
                SiteCtrlMsg_string = "Alert(""" & port & "," & query & "," & status & "," & message & """)"
            End If


            Return SiteCtrlMsg_string

        End Function
        'get the SUB - State of Button
        'State_KEYB1_10=1
        Private Function GetButtons_StateSub(ByVal keypad As String, ByVal buttonID As Integer, _
                                                    ByVal state As Integer) As String
            Dim buttstate_string As String
            buttstate_string = "State" & keypad & buttonID & " = " & state.ToString
            Return buttstate_string
        End Function

        'get the SUB - Date Setting LCD
        Private Function GetLCDDateSetSub(ByVal lcd_id As String, ByVal lcd_mode As String, ByVal machine_id As String) As String
            ' protocol_cmd to device 1 carrying "LCD index,mode,device".
            Dim lcddateset_string As String = "protocol_cmd(1" & ",""" & "LCD " & lcd_id & "," & lcd_mode & "," & machine_id & """)"
            Return lcddateset_string
        End Function

        'get the SUB - Label Setting LCD
        Private Function GetLCDLabelSetSub(ByVal port As String, ByVal label As String) As String
            Dim lcdlabelset_string As String = "Send_Command(" & port & ",""" + label + """)"
            Return lcdlabelset_string
        End Function

        'return a string with a trigger
        Private Function GetPortCommandSub(ByVal port As String, ByVal command As String) As String
            Dim triggerstring As String = "Send_Command(" & port & ",""" + command + """)"
            Return triggerstring
        End Function

        Private Function GetTableCommandSub(ByVal port As String, ByVal command As String, ByVal tableindexname As String) As String
            ' The closing quote comes before the + so the table variable's value is appended at
            ' run time.
            Dim triggerstring As String = "Send_Command(" & port & ",""" + command + "_"" + " + tableindexname + ")"
            Return triggerstring
        End Function

        'get the SUB - ADIO output
        'Digital_Out_Set(adiodevname,0|1)
        Private Function GetADIOOutputSub(ByVal port As String, ByVal command As ActionParts.RelayCommand) As String
            ' Off writes 1 and On_ writes 0; any other command gives an empty string.
            Dim triggerstring As String = String.Empty
            If command = ActionParts.RelayCommand.Off Then
                triggerstring = "Digital_Out_Set(" & port & ",1)"
            ElseIf command = ActionParts.RelayCommand.On_ Then
                triggerstring = "Digital_Out_Set(" & port & ",0)"
            End If
            Return triggerstring

        End Function

        'get the SUB - Relay
        'Relay_open(relaydevname)
        'Relay_close(relaydevname)
        Private Function GetRelaySub(ByVal port As String, ByVal command As ActionParts.RelayCommand) As String
            ' Off closes and On_ opens the relay; any other command gives an empty string.
            Dim triggerstring As String = String.Empty
            If command = ActionParts.RelayCommand.Off Then
                triggerstring = "Relay_close(" & port & ")"
            ElseIf command = ActionParts.RelayCommand.On_ Then
                triggerstring = "Relay_open(" & port & ")"
            End If
            Return triggerstring

        End Function


        Private Function GetQueryCommand(ByVal querycommand As QueryAction) As String
            Dim result As String
            ' Must equal GetQuerVar with QUERY_ACTIVE_CONST so the action switches the same flag
            ' the polling block tests.
            Dim qvar As String = QUERY_ACTIVE_CONST & querycommand.QueryName.Replace(" ", "_").Replace("-", "_") & "_" & querycommand.PortAddress.ToString().Replace(":", "_")
            result = CStr(IIf((querycommand.IsOn = True), "1", "0"))
            Return qvar & " = " & result
        End Function

        'returns a string with a switcher triggere
        Private Function GetSwitcherCommand(ByVal port As String, ByVal command As String) As String
            Dim triggerstring As String = "Change_channel(" & port & "," & command & ")"
            Return triggerstring
        End Function
        Private Function GetPanelCommand(ByVal knetid As Integer, ByVal lock As Boolean) As String
            Dim triggerstring As String
            Dim locklock As String = CStr(IIf(lock = True, "ON", "OFF"))
            triggerstring = "protocol_cmd( 1,""LOCK-FP " & knetid.ToString() & "," & locklock & """)"
            Return triggerstring
        End Function
        'returns the start or stop command for a driver timer
        Private Function GetTimerCommand(ByVal timername As String, ByVal start As Boolean) As String
            Dim triggerstring As String
            If start = True Then
                triggerstring = "Timer_Start(" & timername & ")"
            Else
                triggerstring = "Timer_Stop(" & timername & ")"
            End If
            Return triggerstring
        End Function

        'get all commands of an Action Group
        Private Function GetActionGroupCommands(ByVal groupname As String, ByVal tabs As String) As String
            Dim actiongroupaction As New StringBuilder()

            Dim triggerGroup = masterController.Triggers.GetActionGroupTriggerByName(groupname)
            If triggerGroup Is Nothing Then Return String.Empty

            For Each act As BasicAction In triggerGroup.ActionList
                actiongroupaction.Append(GetActionScript(act, tabs))
            Next
            Return actiongroupaction.ToString()
        End Function

        'returns a protocol command
        Private Function GetProtocolCommand(ByVal knetid As String, ByVal command As String) As String
            Dim protcmd_string As String = "protocol_cmd(" & knetid & ",""" & command & """)"
            Return protcmd_string
        End Function
        'returns a delay
        Private Function GetDelay(ByVal delay As Integer) As String
            Dim triggerstring As String
            triggerstring = "Delay(" & delay.ToString & ")"
            Return triggerstring
        End Function

        'this function gets a protocol action and returns a string with the protocol command
        Private Function ProtocolCommandFromAction(ByVal action As BasicAction) As String
            ' Power amp and LED actions map to text commands sent with protocol_cmd; unknown
            ' commands give an empty string. LED Up is "ENC-LEDS -2", Down "-1", Value the LedSet
            ' number and AllOff 0.
            Dim s As String = String.Empty
            'check if an action is Power Amplifier
            If action.Type = ActionType.PowerAmp Then
                Dim paction As PowerAmpAction = CType(action, PowerAmpAction)
                If paction.Command = ActionParts.PowerAmpCommand.Mute Then
                    s = CStr(IIf(paction.OnOff = True, "MUTE 1", "MUTE 0"))
                ElseIf paction.Command = ActionParts.PowerAmpCommand.VolumeDown Then
                    s = "VOLUME -"
                ElseIf paction.Command = ActionParts.PowerAmpCommand.VolumeUp Then
                    s = "VOLUME +"
                ElseIf paction.Command = ActionParts.PowerAmpCommand.VolumeSet Then
                    s = "VOLUME " & CStr(paction.SliderValue)
                End If
            ElseIf action.Type = ActionType.Leds Then
                Dim ledaction As LedAction = CType(action, LedAction)
                If ledaction.cw = ActionParts.LedsCommand.Down Then
                    s = "ENC-LEDS -1"
                ElseIf ledaction.cw = ActionParts.LedsCommand.Up Then
                    s = "ENC-LEDS -2"
                ElseIf ledaction.cw = ActionParts.LedsCommand.Value Then
                    s = "ENC-LEDS " & ledaction.LedSet.ToString
                ElseIf ledaction.cw = ActionParts.LedsCommand.AllOff Then
                    s = "ENC-LEDS 0"
                End If
            End If
            Return s
        End Function
        'end of protocol action  
        Private Function GetQueryMaxAllowedTimeIntervalByQueryTrigger(ByVal quer As QueryTrigger) As Integer
            ' Reads the driver query's MaxAllowedTimeInterval; Return Nothing from an Integer
            ' function yields 0, so a missing revision or query counts as no time limit.
            Dim query As DriverManager.Query = Nothing
            Dim driver As New DriverManager.DriverTreeNode(quer.PortAction.DriverManufacturer, _
                                                            quer.PortAction.DriverModel, _
                                                            quer.PortAction.DriverRevision)
            If driver IsNot Nothing Then

                Dim revision As DriverManager.Revision = driver.GetRevision()
                If revision IsNot Nothing Then
                    query = revision.GetQuery(quer.PortAction.QueryName)
                End If
            End If
            If query Is Nothing Then Return Nothing

            Return query.MaxAllowedTimeInterval

        End Function
        ''' <summary>
        ''' A positive interval selects the wait-flag path; zero or less selects the identifier
        ''' path, matching the [Query_Indetifier] rule in CreateKdrFile.
        ''' </summary>
        Private Function IsReplyMustComeInTimeInterval(ByVal quer As QueryTrigger) As Boolean
            Return GetQueryMaxAllowedTimeIntervalByQueryTrigger(quer) > 0
        End Function

    End Class

#End Region

End Class
