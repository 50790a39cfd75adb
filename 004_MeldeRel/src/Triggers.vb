' Shows the active master controller's triggers as a two-level tree and lets the user add, edit,
' delete, clear, copy, paste and reorder them. The top level holds category nodes keyed "custom",
' "keypad", "monitor", "gpio", "timer", "query" and "actiongroup", and under them sit trigger
' nodes whose Tag holds the BasicTrigger. PopulateTriggers stores the controller and calls
' InitConfiguredTriggers, which rebuilds the whole tree from
' ActiveMasterController.Triggers.Triggers. Each handler that changes that collection calls it
' again afterwards, usually asking it to reselect the same tree position. Selecting a node runs
' AfterSelect, which sets ActiveTrigger from the Tag, enables buttons by trigger type and raises
' activeTriggerChanged; the button handlers then act on ActiveTrigger.
Imports System.Drawing.Drawing2D

Public Class Triggers

#Region "Public Properties"

    ''' <summary>
    ''' Controller whose Triggers collection the tree mirrors. PopulateTriggers writes the field
    ''' directly, and InitConfiguredTriggers and AfterSelect leave early while it is Nothing.
    ''' </summary>
    Private _activeMasterController As MasterController = Nothing
    Property ActiveMasterController() As MasterController
        Get
            Return _activeMasterController
        End Get
        Set(ByVal value As MasterController)
            _activeMasterController = value
        End Set
    End Property

    Private _activeTrigger As BasicTrigger = Nothing
    ''' <summary>
    ''' Setting this also moves the tree selection, which raises AfterSelect; that handler then
    ''' assigns the property again from the node Tag.
    ''' </summary>
    Property ActiveTrigger() As BasicTrigger
        Get
            Return _activeTrigger
        End Get
        Set(ByVal value As BasicTrigger)
            _activeTrigger = value

            ' Setting Nothing leaves the current tree selection as it is. Otherwise the setter
            ' scans only the children of each category, which matches the two-level shape that
            ' InitConfiguredTriggers builds. It selects every node whose text equals the trigger's
            ' ToString, so when two triggers share a text, the last match ends up selected.
            If _activeTrigger IsNot Nothing Then
                For Each node As TreeNode In TriggersTree.Nodes
                    For Each subNode As TreeNode In node.Nodes
                        If subNode.Text.Equals(_activeTrigger.ToString) Then
                            TriggersTree.SelectedNode = subNode
                        End If
                    Next
                Next
            End If
        End Set
    End Property
    ''' <summary>
    ''' Holds the actions taken by Copy until Paste. It is never cleared by a tree rebuild, but
    ''' every rebuild disables Paste again.
    ''' </summary>
    Private CopiedActionList As New List(Of BasicAction)

#End Region

    ''' <summary>
    ''' Entry point for showing a controller. It rebuilds the tree without restoring any selection.
    ''' Passing Nothing leaves an empty tree with the action buttons disabled.
    ''' </summary>
    Sub PopulateTriggers(ByVal activeMasterController As MasterController)
        _activeMasterController = activeMasterController
        InitConfiguredTriggers()
    End Sub

#Region "Events"
    ''' <summary>
    ''' Raised only from AfterSelect, whenever a trigger node (not a category) becomes selected,
    ''' including reselections after each rebuild.
    ''' </summary>
    Public Delegate Sub TriggerChangedEventHandler(ByVal newTigger As BasicTrigger)
    Public Event activeTriggerChanged As TriggerChangedEventHandler
#End Region

#Region "Triggers actions"

    ''' <summary>
    ''' Dispatches on the Name of the selected category node, which is the key given to Nodes.Add in
    ''' InitConfiguredTriggers. The "keypad" case does nothing, and AfterSelect never enables this
    ''' button for the Keypad category.
    ''' </summary>
    Private Sub btnAddTrigger_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddTrigger.Click
        Dim selectedNodeName As String
        selectedNodeName = TriggersTree.SelectedNode.Name

        Select Case selectedNodeName
            Case "custom"
                AddCustomTrigger()
            Case "keypad"
            Case "monitor"
                AddMETrigger()
            Case "gpio"
                AddADIOTrigger()
            Case "timer"
                AddTimerTrigger()
            Case "query"
                AddQueryTrigger()
            Case "actiongroup"
                AddActionGroupTrigger()
        End Select
    End Sub

#End Region

#Region "TreeView actions"

    ''' <summary>
    ''' Returns the rectangle painted behind a node. For trigger nodes (non-null Tag), the width
    ''' becomes the measured text width in bold 8.25 sans-serif plus 5, so the highlight covers the
    ''' bold rendering. For example, a measured width of 82.6 rounds to 83 and gives 88. Category
    ''' nodes keep node.Bounds.
    ''' </summary>
    Private Function NodeBounds(ByVal node As TreeNode) As Rectangle
        Dim measureFont As New Font(FontFamily.GenericSansSerif, 8.25, FontStyle.Bold)
        Dim boundsRectangle As Rectangle = node.Bounds

        If node.Tag IsNot Nothing Then
            ' A temporary Graphics from the tree is used only for measuring and is disposed right
            ' away; the font is disposed before returning.
            Dim g As Graphics = TriggersTree.CreateGraphics()
            Dim contentWidth As Integer = CInt(g.MeasureString(node.Text, measureFont).Width)
            boundsRectangle = New Rectangle(boundsRectangle.X, boundsRectangle.Y, contentWidth + 5, boundsRectangle.Height)
            g.Dispose()
        End If

        measureFont.Dispose()
        Return boundsRectangle
    End Function

    ''' <summary>
    ''' Paints each node itself: first a background over NodeBounds, then the text. Selected nodes
    ''' get white text on the style's button color, and all others get black text on white.
    ''' </summary>
    Private Sub TriggersTree_DrawNode(ByVal sender As Object, ByVal e As DrawTreeNodeEventArgs) Handles TriggersTree.DrawNode
        Dim node As TreeNode = e.Node

        Dim bounds As Rectangle = node.Bounds
        ' Nodes whose bounds start left of x = 1, such as ones with empty bounds, are not painted
        ' at all.
        If bounds.Left < 1 Then Return

        Dim foreColor As Color = Color.Black
        Dim backgroundColor As Color = Color.White

        If ((e.State And TreeNodeStates.Selected) <> 0) Then
            foreColor = Color.White
            backgroundColor = KMain.KStyle.K_STYE_BUTTON_NORMAL
        End If

        Dim textBrush As New SolidBrush(foreColor)
        Dim backgroundBrush As New SolidBrush(backgroundColor)

        e.Graphics.FillRectangle(backgroundBrush, NodeBounds(e.Node))

        ' Category nodes carry no BasicTrigger and are drawn underlined. Trigger nodes are drawn
        ' bold when they have at least one action and regular when their action list is empty.
        If TypeOf (node.Tag) IsNot BasicTrigger Then
            Dim nodeFont As Font = Nothing
            nodeFont = New Font(FontFamily.GenericSansSerif, 8.25, FontStyle.Underline)
            e.Graphics.DrawString(node.Text, nodeFont, textBrush, e.Bounds.X, e.Bounds.Y)
            nodeFont.Dispose()
        Else
            Dim trigger As BasicTrigger
            trigger = node.Tag

            Dim moduleNameFont As Font = Nothing
            Dim showActionsListFont As Font = Nothing
            moduleNameFont = New Font(FontFamily.GenericSansSerif, 8.25, FontStyle.Bold)
            showActionsListFont = New Font(FontFamily.GenericSansSerif, 8.25, FontStyle.Regular)

            If trigger.GetActionList.Count > 0 Then
                e.Graphics.DrawString(trigger.ToString, moduleNameFont, textBrush, e.Bounds.X, e.Bounds.Y)
            Else
                e.Graphics.DrawString(trigger.ToString, showActionsListFont, textBrush, e.Bounds.X, e.Bounds.Y)
            End If
            moduleNameFont.Dispose()
            showActionsListFont.Dispose()
        End If

        textBrush.Dispose()
        backgroundBrush.Dispose()
    End Sub

    ''' <summary>
    ''' Starts by disabling every managed button, then re-enables buttons for the kind of node
    ''' selected. Paste is not touched here.
    ''' </summary>
    Private Sub TriggersTree_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TriggersTree.AfterSelect
        BtnEditTrigger.Enabled = False
        BtnDeleteTrigger.Enabled = False
        BtnClearTrigger.Enabled = False
        BtnCopyTrigger.Enabled = False
        BtnUpTrigger.Enabled = False
        BtnDownTrigger.Enabled = False
        btnAddTrigger.Enabled = False
        ' Mono raises AfterSelect while InitConfiguredTriggers clears the tree, also with no master.
        If ActiveMasterController Is Nothing Then Return

        ' Used only for the Custom category check below.
        Dim hasSchedule As Boolean
        hasSchedule = ActiveMasterController.ControlDevice.HasScheduling

        ' For a category node, Add is enabled except for Keypad. For Custom, Add is also disabled
        ' on KMacro devices or on devices without scheduling; for example, Custom on a scheduling
        ' device using KScript keeps Add enabled.
        If TypeOf (e.Node.Tag) IsNot BasicTrigger Then
            'Add Trigger button action
            If e.Node.Text.Contains("Keypad") = False Then
                btnAddTrigger.Enabled = True
            End If
            If e.Node.Text.Contains("Custom") And
                (ActiveMasterController.ControlDevice.Protocol = ControlDevice.DeviceProtocol.KMacro Or hasSchedule = False) Then
                btnAddTrigger.Enabled = False
            End If
        Else
            ' Assigning through the property also runs its text search over the tree.
            ActiveTrigger = e.Node.Tag
            BtnDeleteTrigger.Enabled = True

            ' The AllOff and AllOn schedule triggers cannot be deleted, and neither can Startup or
            ' Inactivity triggers. Edit is offered for every type except Startup and Knob.
            If ActiveTrigger.Type = TriggerType.Schedule Then
                Dim schedTrigger As ScheduleTrigger = ActiveTrigger
                If schedTrigger.ScheduleType = ScheduleTriggerType.AllOff Or schedTrigger.ScheduleType = ScheduleTriggerType.AllOn Then
                    BtnDeleteTrigger.Enabled = False
                End If
            End If

            If ActiveTrigger.Type = TriggerType.Startup Or ActiveTrigger.Type = TriggerType.Inactivity Then
                BtnDeleteTrigger.Enabled = False
            End If

            If ActiveTrigger.Type <> TriggerType.Startup And ActiveTrigger.Type <> TriggerType.Knob Then
                BtnEditTrigger.Enabled = True
            End If

            ' Clear and Copy are only useful when the trigger has actions, so they follow the
            ' action count.
            If ActiveTrigger.GetActionList.Count > 0 Then
                BtnClearTrigger.Enabled = True
                BtnCopyTrigger.Enabled = True
            Else
                BtnClearTrigger.Enabled = False
                BtnCopyTrigger.Enabled = False
            End If

            ' Up and Down depend on sibling position: the first child cannot move up and the last
            ' cannot move down. The Up and Down handlers rely on PrevNode and NextNode existing.
            If e.Node.PrevNode Is Nothing Then
                BtnUpTrigger.Enabled = False
            Else
                BtnUpTrigger.Enabled = True
            End If

            If e.Node.NextNode Is Nothing Then
                BtnDownTrigger.Enabled = False
            Else
                BtnDownTrigger.Enabled = True
            End If

            ' Raised last, after the buttons already reflect the new trigger.
            RaiseEvent activeTriggerChanged(ActiveTrigger)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the tree from scratch. With maintainSelectionIndexes, it remembers the selected
    ''' node's index and its parent's index, and afterwards selects the node at the same position.
    ''' Without it, index 0 with no parent selects the first category node.
    ''' </summary>
    Private Sub InitConfiguredTriggers(Optional ByVal maintainSelectionIndexes As Boolean = False)
        BtnEditTrigger.Enabled = False
        BtnDeleteTrigger.Enabled = False
        BtnClearTrigger.Enabled = False
        BtnCopyTrigger.Enabled = False
        BtnUpTrigger.Enabled = False
        BtnDownTrigger.Enabled = False
        btnAddTrigger.Enabled = False
        BtnPasteTrigger.Enabled = False

        Dim customTriggersIndex, keypadTriggersIndex, monitorTriggersIndex, GPIOIndex, timerTriggerIndex, queryTriggerIndex, subroutineTriggerIndex As Integer

        ' -1 means there is no parent to restore: either the selected node was a category or
        ' nothing was remembered.
        Dim parentSelectIndex As Integer = -1
        Dim groupSelectIndex As Integer = 0

        If maintainSelectionIndexes Then
            Dim selectedNode As TreeNode = TriggersTree.SelectedNode
            If selectedNode IsNot Nothing Then
                groupSelectIndex = selectedNode.Index

                If selectedNode.Parent IsNot Nothing Then
                    parentSelectIndex = selectedNode.Parent.Index
                End If
            End If
        End If

        TriggersTree.Nodes.Clear()
        ' The active trigger is cleared before the possible early return, so handlers cannot act
        ' on a trigger from a previous build.
        ActiveTrigger = Nothing

        If ActiveMasterController Is Nothing Then Return

        ' Clear all:
        For Each c As Control In TableTriggersButtons.Controls
            ' Disables every control in the button table. AfterSelect later re-enables the ones it
            ' manages for the selected node.
            c.Enabled = False
        Next

        Dim hasAdio As Boolean
        ' Show GPIO
        hasAdio = ActiveMasterController.HasAdioInput()
        For Each CM As ControlModule In ActiveMasterController.ControlModules
            If Not hasAdio Then
                hasAdio = CM.HasAdioInput
            End If
        Next

        Dim hasMonitorTrigger, hasQueryTrigger, isSubRoutine, hasTimer As Boolean
        ' The Timer, Query and Monitor categories exist only for the KScript protocol. Custom and
        ' Sub Routines require advanced features, and Keypad requires an active keypad on the
        ' master or any module.
        hasTimer = ActiveMasterController.ControlDevice.Protocol = ControlDevice.DeviceProtocol.KScript
        hasQueryTrigger = ActiveMasterController.ControlDevice.Protocol = ControlDevice.DeviceProtocol.KScript
        hasMonitorTrigger = ActiveMasterController.ControlDevice.Protocol = ControlDevice.DeviceProtocol.KScript
        isSubRoutine = ActiveMasterController.ControlDevice.HasAdvancedFeatures

        Dim hasKeypad As Boolean
        hasKeypad = ActiveMasterController.ControlDevice.KeypadActive
        For Each CM As ControlModule In ActiveMasterController.ControlModules
            If Not hasKeypad Then
                hasKeypad = CM.ControlDevice.KeypadActive
            End If
        Next

        ' The order of these adds fixes the top-level order, and so the parent indexes that a
        ' selection restore reuses.
        If isSubRoutine Then
            TriggersTree.Nodes.Add("custom", "Custom Events")
        End If
        If hasKeypad Then
            TriggersTree.Nodes.Add("keypad", "Keypad Events")
        End If
        If hasMonitorTrigger Then
            TriggersTree.Nodes.Add("monitor", "Monitor Events")
        End If
        If hasAdio Then
            TriggersTree.Nodes.Add("gpio", "GPI/O Events")
        End If
        If hasTimer Then
            TriggersTree.Nodes.Add("timer", "Timer Events")
        End If
        If hasQueryTrigger Then
            TriggersTree.Nodes.Add("query", "Query Events")
        End If
        If isSubRoutine Then
            TriggersTree.Nodes.Add("actiongroup", "Sub Routines")
        End If

        ' The indexes are looked up after adding because they shift with which categories are
        ' present. For example, without Custom and Keypad, "monitor" is at index 0. A missing key
        ' gives -1.
        customTriggersIndex = TriggersTree.Nodes.IndexOfKey("custom")
        keypadTriggersIndex = TriggersTree.Nodes.IndexOfKey("keypad")
        monitorTriggersIndex = TriggersTree.Nodes.IndexOfKey("monitor")
        GPIOIndex = TriggersTree.Nodes.IndexOfKey("gpio")
        timerTriggerIndex = TriggersTree.Nodes.IndexOfKey("timer")
        queryTriggerIndex = TriggersTree.Nodes.IndexOfKey("query")
        subroutineTriggerIndex = TriggersTree.Nodes.IndexOfKey("actiongroup")

        ' The order of the collection sets the child order inside each category, which is what
        ' Switch changes for Up and Down. Startup, Inactivity and Schedule go under Custom, and
        ' Button and Knob go under Keypad.
        For Each item As BasicTrigger In ActiveMasterController.Triggers.Triggers
            Dim parentNode As New TreeNode(item.ToString)
            parentNode.Tag = item
            Select Case item.Type
                Case TriggerType.Startup
                    TriggersTree.Nodes(customTriggersIndex).Nodes.Add(parentNode)
                Case TriggerType.Inactivity
                    TriggersTree.Nodes(customTriggersIndex).Nodes.Add(parentNode)
                Case TriggerType.Schedule
                    TriggersTree.Nodes(customTriggersIndex).Nodes.Add(parentNode)
                Case TriggerType.ADIO
                    TriggersTree.Nodes(GPIOIndex).Nodes.Add(parentNode)
                Case TriggerType.Button
                    TriggersTree.Nodes(keypadTriggersIndex).Nodes.Add(parentNode)
                Case TriggerType.Knob
                    TriggersTree.Nodes(keypadTriggersIndex).Nodes.Add(parentNode)
                Case TriggerType.MonitorEvents
                    TriggersTree.Nodes(monitorTriggersIndex).Nodes.Add(parentNode)
                Case TriggerType.Timer
                    TriggersTree.Nodes(timerTriggerIndex).Nodes.Add(parentNode)
                Case TriggerType.Query
                    TriggersTree.Nodes(queryTriggerIndex).Nodes.Add(parentNode)
                Case TriggerType.ActionGroup
                    TriggersTree.Nodes(subroutineTriggerIndex).Nodes.Add(parentNode)
            End Select
        Next

        TriggersTree.ExpandAll()

        ' Example: with child 2 of category 1 selected, deleting it reselects child 2, the next
        ' trigger. If only two children remain, Item throws, and the fallback selects the first
        ' child of the first category.
        Try
            If parentSelectIndex > -1 Then
                TriggersTree.SelectedNode = TriggersTree.Nodes.Item(parentSelectIndex).Nodes.Item(groupSelectIndex)
            Else
                TriggersTree.SelectedNode = TriggersTree.Nodes.Item(groupSelectIndex)
            End If
        Catch ex As Exception
            ' If that also fails, for example because the first category is empty, the exception
            ' is swallowed and nothing stays selected.
            Try
                TriggersTree.SelectedNode = TriggersTree.Nodes.Item(0).Nodes.Item(0)
            Catch ex1 As Exception

            End Try
        End Try
    End Sub

    Private Sub BtnCopyTrigger_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCopyTrigger.Click
        ' Fill copied codes
        CopiedActionList.Clear()
        ' Replaces any earlier copy with the current actions and enables Paste until the next
        ' rebuild disables it.
        CopiedActionList.AddRange(ActiveTrigger.GetActionList())
        BtnPasteTrigger.Enabled = True
    End Sub

    ''' <summary>
    ''' Branches on the trigger type. Each branch shows a dialog filled from the trigger and writes
    ''' results back only when the dialog returns OK.
    ''' </summary>
    Private Sub BtnEditTrigger_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEditTrigger.Click
        If ActiveTrigger.Type = TriggerType.MonitorEvents Then
            Dim existingTrigger As MonitorEventsTrigger = ActiveTrigger
            Dim Dialog As New MonitorEvents

            Dialog.ActiveMasterController = ActiveMasterController
            ' The dialog edits a duplicate, so Cancel leaves the trigger untouched. An unchanged
            ' result returns without a rebuild, and a port action already used by another monitor
            ' trigger is rejected.
            Dialog.PortAction = existingTrigger.PortAction.Duplicate
            If Dialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                If existingTrigger.PortAction.Equals(Dialog.PortAction) Then
                    Return
                End If

                If ActiveMasterController.Triggers.HasMonitorEventTriggerByPortAction(Dialog.PortAction) Then
                    KMain.ErrorDialog.ShowDialog(Me, "Trigger already exists!", True)
                    Return
                End If

                existingTrigger.PortAction = Dialog.PortAction
                existingTrigger.Description = Dialog.Description

                InitConfiguredTriggers(True)
            End If
        ElseIf ActiveTrigger.Type = TriggerType.Query Then
            Dim existingTrigger As QueryTrigger = ActiveTrigger
            Dim Dialog As New QueryEvents

            Dialog.ActiveMasterController = ActiveMasterController
            Dialog.PortAction = existingTrigger.PortAction.Duplicate

            ' Nothing is written back for Query; OK only rebuilds the tree.
            If Dialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' no need to edit query
                InitConfiguredTriggers(True)
            End If
        ElseIf ActiveTrigger.Type = TriggerType.Inactivity Then
            Dim existingTrigger As InactivityTrigger = ActiveTrigger

            Dim Dialog As New DeviceInactivity
            Dialog.Inactivity = existingTrigger.TimeOut
            If Dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' The new timeout is stored without rebuilding the tree.
                existingTrigger.TimeOut = Dialog.Inactivity
            End If
        ElseIf ActiveTrigger.Type = TriggerType.Schedule Then
            Dim Dialog As New Scheduling
            ' Editing is left entirely to the Scheduling dialog; its result is not examined and no
            ' rebuild follows.
            Dialog.ShowDialog(ActiveMasterController, ActiveTrigger)
        ElseIf ActiveTrigger.Type = TriggerType.Timer Then
            Dim existingTrigger As TimerTrigger = ActiveTrigger
            Dim Dialog As New TimerProperties
            Dialog.Minutes = existingTrigger.Minutes
            Dialog.Seconds = existingTrigger.Seconds
            ' Descriptions keep a "Timer - " prefix: it is stripped for editing and added again on
            ' OK, so "Timer - Lights" is edited as "Lights".
            Dialog.TriggerName = existingTrigger.Description.Replace("Timer - ", "")
            If Dialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                existingTrigger.Minutes = Dialog.Minutes
                existingTrigger.Seconds = Dialog.Seconds
                existingTrigger.Description = "Timer - " & Dialog.TriggerName
                InitConfiguredTriggers(True)
            End If
        ElseIf ActiveTrigger.Type = TriggerType.ActionGroup Then
            Dim existingTrigger As ActionGroupTrigger = ActiveTrigger
            ' Same prefix pattern with "Sub Routine - ". newName is read back after the dialog, so
            ' the edited text comes back through it.
            Dim newName As String = existingTrigger.Description.Replace("Sub Routine - ", "")

            If KMain.InputBoxDialog.ShowDialog("Rename Sub Routine", newName, 1, True, 30) = Windows.Forms.DialogResult.OK Then
                existingTrigger.Description = "Sub Routine - " & newName
                InitConfiguredTriggers(True)
            End If
        ElseIf ActiveTrigger.Type = TriggerType.Button Then
            Dim Dialog As New ButtonTriggerPropertiesDialog
            Dim existingTrigger As ButtonTrigger = ActiveTrigger

            Dialog.isKMacro = IIf(ActiveMasterController.ControlDevice.Protocol = ControlDevice.DeviceProtocol.KMacro, True, False)
            Dialog.buttonTrigger = existingTrigger

            If Dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' MACRO_ON_HOLD maps to Hold, MACRO_STATES to States, and any other mode to
                ' Toggle.
                Dim selectedType As ButtonTriggerType = IIf(Dialog.selectedMode = ButtonModes.MACRO_ON_HOLD, ButtonTriggerType.Hold, ButtonTriggerType.Toggle)

                If Dialog.selectedMode = ButtonModes.MACRO_STATES Then
                    selectedType = ButtonTriggerType.States
                End If

                If existingTrigger IsNot Nothing Then
                    ' Changing a non-Hold trigger to Hold removes it with its actions and leaves
                    ' ActiveTrigger Nothing. A trigger that stays Hold gets new StartAfter and
                    ' RepeatEvery values. States and Toggle update their counts and switch type in
                    ' place, keeping their actions.
                    If selectedType = ButtonTriggerType.Hold Then
                        If existingTrigger.BtnTriggerType <> ButtonTriggerType.Hold Then
                            ActiveMasterController.Triggers.Remove(existingTrigger)
                            existingTrigger = Nothing
                        Else
                            existingTrigger.StartAfter = Dialog.startAfter
                            existingTrigger.RepeatEvery = Dialog.repeatEvery
                        End If
                    ElseIf selectedType = ButtonTriggerType.States Then
                        existingTrigger.StatesTotalNumber = Dialog.numStates
                        If existingTrigger.BtnTriggerType <> ButtonTriggerType.States Then
                            existingTrigger.BtnTriggerType = selectedType
                        End If
                    Else
                        existingTrigger.ToggleTotalNumber = Dialog.numToggles
                        If existingTrigger.BtnTriggerType <> ButtonTriggerType.Toggle Then
                            existingTrigger.BtnTriggerType = selectedType
                        End If
                    End If
                End If

                ' The rebuild that follows clears ActiveTrigger and reselects by the remembered
                ' indexes.
                ActiveTrigger = existingTrigger
                InitConfiguredTriggers(True)
            End If
        ElseIf ActiveTrigger.Type = TriggerType.ADIO Then
            ' Replaces the edited trigger with a target trigger that takes the dialog's settings
            ' and the edited trigger's actions.
            Dim existingTrigger As ADIOTrigger = ActiveTrigger
            Dim Dialog As New ADIOTriggerPropertiesDialog

            Dialog.mastercontroller = ActiveMasterController
            Dialog.adioport = existingTrigger.Port
            Dialog.adiomode = existingTrigger.AdioMode
            Dialog.minutes = existingTrigger.Minutes
            Dialog.seconds = existingTrigger.Seconds
            Dialog.minvalue = existingTrigger.LowerThreshold
            Dialog.maxvalue = existingTrigger.UpperThreshold

            If Dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then

                Dim trgr As ADIOTrigger = Nothing

                ' Only digital ports are checked for an existing trigger with the same address and
                ' mode; for an analog port, a new trigger is always created.
                If Dialog.adioport.Properties.Isdigital Then
                    trgr = ActiveMasterController.Triggers.GetADIOTrigger(Dialog.adioport.PortAddress, Dialog.adiomode)
                End If

                If trgr Is Nothing Then
                    trgr = New ADIOTrigger
                ElseIf Not Dialog.adiomode = existingTrigger.AdioMode Or Not Dialog.adioport.PortAddress.Equals(existingTrigger.Port.PortAddress) Then
                    If KMain.MessageDialog.ShowDialog(Me, "Warning", "You are about to overwrite the existing trigger of this kind, continue?", 1, True) <> DialogResult.OK Then
                        Return
                    Else
                        ActiveMasterController.Triggers.Remove(trgr)
                    End If
                End If

                trgr.AdioMode = Dialog.adiomode
                trgr.Port = Dialog.adioport

                ' The actions are buffered first so they survive the Clear even when trgr and
                ' existingTrigger are the same object.
                Dim actionList As New List(Of BasicAction)
                actionList.AddRange(existingTrigger.GetActionList())
                trgr.ActionList.Clear()
                trgr.ActionList.AddRange(actionList)

                trgr.LowerThreshold = Dialog.minvalue
                trgr.UpperThreshold = Dialog.maxvalue

                trgr.Minutes = Dialog.minutes
                trgr.Seconds = Dialog.seconds

                ' The edited trigger is taken out of the collection and the target is added in its
                ' place.
                ActiveMasterController.Triggers.Remove(existingTrigger)
                ActiveMasterController.Triggers.Add(trgr)

                InitConfiguredTriggers(True)
                ' Selecting by text after the rebuild overrides whatever the index restore picked.
                ActiveTrigger = trgr
            End If
        End If
    End Sub

    Private Sub BtnPasteTrigger_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPasteTrigger.Click
        ' Only Cancel aborts; the copied actions are then appended to the existing ones, not
        ' substituted for them.
        If KMain.MessageDialog.ShowDialog(Me, "This will add all copied actions to the selected Trigger's actions, continue?", True) = System.Windows.Forms.DialogResult.Cancel Then
            Return
        End If

        For Each action As BasicAction In CopiedActionList
            ActiveTrigger.AddAction(action)
        Next

        InitConfiguredTriggers(True)
    End Sub

    Private Sub BtnDeleteTrigger_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDeleteTrigger.Click
        ' Deleting removes the trigger together with its actions. The rebuild then reselects the
        ' same position, which usually lands on the next sibling.
        If KMain.MessageDialog.ShowDialog(Me, "Are you sure you want to delete this Trigger and all its actions?", True) = System.Windows.Forms.DialogResult.Cancel Then
            Return
        End If

        ActiveMasterController.Triggers.Remove(ActiveTrigger)

        InitConfiguredTriggers(True)
    End Sub

    Private Sub BtnClearTrigger_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClearTrigger.Click
        If KMain.MessageDialog.ShowDialog(Me, "Are you sure you want to clear this Trigger's actions?", True) = System.Windows.Forms.DialogResult.Cancel Then
            Return
        End If

        ' Only the action list is emptied; the trigger itself stays in the collection.
        ActiveTrigger.ActionList.Clear()

        InitConfiguredTriggers(True)
    End Sub

    ''' <summary>
    ''' Swaps the selected trigger with its previous sibling in the collection, then rebuilds the
    ''' tree.
    ''' </summary>
    Private Sub BtnUpTrigger_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnUpTrigger.Click
        Dim node As TreeNode = TriggersTree.SelectedNode
        Dim otherNode As TreeNode = TriggersTree.SelectedNode.PrevNode

        ActiveMasterController.Triggers.Switch(ActiveTrigger, otherNode.Tag)

        InitConfiguredTriggers(True)

        ' The node captured before the rebuild still tags the moved trigger. Selecting it by text
        ' corrects the index restore, which would otherwise land on the other trigger now at the
        ' old position.
        ActiveTrigger = node.Tag
    End Sub

    Private Sub BtnDownTrigger_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDownTrigger.Click
        Dim node As TreeNode = TriggersTree.SelectedNode
        Dim otherNode As TreeNode = TriggersTree.SelectedNode.NextNode

        ' Same swap as Up, but with the next sibling; afterwards the moved trigger is reselected
        ' through the node captured before the rebuild.
        ActiveMasterController.Triggers.Switch(otherNode.Tag, ActiveTrigger)

        InitConfiguredTriggers(True)

        ActiveTrigger = node.Tag
    End Sub

    ''' <summary>
    ''' The QueryEvents dialog is given the controller; this method adds nothing itself and only
    ''' rebuilds the tree on OK.
    ''' </summary>
    Private Sub AddQueryTrigger()
        Dim Dialog As New QueryEvents

        Dialog.ActiveMasterController = ActiveMasterController

        If Dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            InitConfiguredTriggers(True)
        End If
    End Sub

    Private Sub AddActionGroupTrigger()
        Dim triggerName As String = String.Empty

        ' The name comes back through triggerName. The MacroName is taken from the collection's
        ' next available action group name.
        If KMain.InputBoxDialog.ShowDialog("Sub Routine Trigger - Set Name", triggerName, 1, True, 30) = Windows.Forms.DialogResult.OK Then
            Dim newTrigger As New ActionGroupTrigger
            newTrigger.Description = "Sub Routine - " & triggerName
            newTrigger.MacroName = ActiveMasterController.Triggers.GetAvailableActionGroupTriggerName()
            ActiveMasterController.Triggers.Add(newTrigger)

            ' Rebuilds without restoring the selection, then selects the new trigger by its text.
            InitConfiguredTriggers()

            ActiveTrigger = newTrigger
        End If
    End Sub

    Private Sub AddMETrigger()
        Dim Dialog As New MonitorEvents

        Dialog.ActiveMasterController = ActiveMasterController
        If Dialog.ShowDialog = DialogResult.OK Then
            ' A new monitor trigger is refused when another one already uses the same port action.
            If ActiveMasterController.Triggers.HasMonitorEventTriggerByPortAction(Dialog.PortAction) Then
                KMain.ErrorDialog.ShowDialog(Me, "Trigger already exists!", True)
                Return
            End If

            Dim chosenTrigger As New MonitorEventsTrigger
            chosenTrigger.PortAction = Dialog.PortAction
            chosenTrigger.Description = Dialog.Description

            ActiveMasterController.Triggers.Add(chosenTrigger)

            ' Same rebuild-then-select-by-text sequence as the other add methods.
            InitConfiguredTriggers()

            ActiveTrigger = chosenTrigger
        End If
    End Sub

    ''' <summary>
    ''' Has no Handles clause; AddCustomTrigger calls it directly with Nothing arguments. It opens
    ''' Scheduling for the current ActiveTrigger and ignores the result.
    ''' </summary>
    Private Sub BtnSetSchedule_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim Dialog As New Scheduling

        If Dialog.ShowDialog(ActiveMasterController, ActiveTrigger) = DialogResult.OK Then
        End If
    End Sub

    ''' <summary>
    ''' A custom trigger is a ScheduleTrigger. Cancel or an empty name aborts before anything is
    ''' added.
    ''' </summary>
    Private Sub AddCustomTrigger()
        Dim triggerName As String = String.Empty

        If KMain.InputBoxDialog.ShowDialog("Enter Custom Trigger Name", triggerName, 1, True, 30) = Windows.Forms.DialogResult.Cancel Then
            Return
        End If

        If String.IsNullOrEmpty(triggerName) Then
            Return
        End If

        Dim chosenTrigger As New ScheduleTrigger
        chosenTrigger.Description = triggerName
        chosenTrigger.MacroName = ActiveMasterController.Triggers.GetAvailableScheduleTriggerName()

        ActiveMasterController.Triggers.Add(chosenTrigger)

        InitConfiguredTriggers()

        ActiveTrigger = chosenTrigger

        ' Relies on ActiveTrigger having just been set to the new trigger, so the schedule dialog
        ' opens for it.
        BtnSetSchedule_Click(Nothing, Nothing)
    End Sub

    Private Sub AddTimerTrigger()
        Dim Dialog As New TimerProperties

        If Dialog.ShowDialog = DialogResult.OK Then
            Dim trgr As New TimerTrigger
            ' The description gets the "Timer - " prefix that the edit branch later strips.
            trgr.Description = "Timer - " & Dialog.TriggerName
            trgr.Minutes = Dialog.Minutes
            trgr.Seconds = Dialog.Seconds
            ' The MacroName is taken from the collection's next available timer name.
            trgr.MacroName = ActiveMasterController.Triggers.GetAvailableTimerTriggerName()

            ActiveMasterController.Triggers.Add(trgr)

            InitConfiguredTriggers()
            ActiveTrigger = trgr
        End If
    End Sub

    Private Sub AddADIOTrigger()
        Dim Dialog As New ADIOTriggerPropertiesDialog

        Dialog.mastercontroller = ActiveMasterController
        If Dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Dim trgr As ADIOTrigger = Nothing

            ' For a digital port, an existing trigger with the same address and mode is reused,
            ' keeping its actions, but only after the overwrite is confirmed.
            If Dialog.adioport.Properties.Isdigital Then
                trgr = ActiveMasterController.Triggers.GetADIOTrigger(Dialog.adioport.PortAddress, Dialog.adiomode)
            End If

            If trgr Is Nothing Then
                trgr = New ADIOTrigger
                trgr.AdioMode = Dialog.adiomode
                trgr.Port = Dialog.adioport
                trgr.LowerThreshold = Dialog.minvalue
                trgr.UpperThreshold = Dialog.maxvalue
                ActiveMasterController.Triggers.Add(trgr)
            Else
                If KMain.MessageDialog.ShowDialog(Me, "Warning", "You are about to overwrite the existing trigger of this kind, continue?", 1, True) <> DialogResult.OK Then
                    Return
                End If
            End If
            ' These values are applied to both new and reused triggers; a new trigger therefore
            ' gets its thresholds assigned twice.
            trgr.LowerThreshold = Dialog.minvalue
            trgr.UpperThreshold = Dialog.maxvalue
            trgr.Minutes = Dialog.minutes
            trgr.Seconds = Dialog.seconds
            InitConfiguredTriggers()
            ActiveTrigger = trgr
        End If
    End Sub
#End Region

End Class
