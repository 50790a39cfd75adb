Imports System.Reflection
Imports MeldeRel

''' <summary>
''' The docked panels' jobs (ProjectNavigator, Triggers, ActionEditor with ActionList, FrontPanel)
''' on the example's SV-551 master, driven through their own handlers. Dialogs the handlers open
''' are answered by the test's handler; other message dialogs get OK.
''' </summary>
<Collection("MeldeRel")>
Public Class PanelJobsTests
    Private Shared ReadOnly Example As String = Path.GetFullPath(Path.Combine(AppContext.BaseDirectory, "../../../../../004_MeldeRel/example"))
    ''' <summary>
    ''' The master is recreated for each test, so triggers and modules added in one test do not
    ''' carry over.
    ''' </summary>
    Private ReadOnly master As New MasterController(New ControlDevice(Path.Combine(Example, "Devices", "SV-551.xml")), 1)

    ''' <summary>
    ''' The driver library is loaded here because the driver commands and switcher commands used
    ''' below come from it.
    ''' </summary>
    Public Sub New()
        master.InitPorts()
        Drivers.Load(Path.Combine(Example, "Drivers3.xml"))
    End Sub

    ''' <summary>
    ''' The field is tried first and then the property, because designer controls can be either. A
    ''' missing name throws from GetProperty's result.
    ''' </summary>
    Private Shared Function Member(o As Object, name As String) As Object
        Dim f = o.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        If f IsNot Nothing Then Return f.GetValue(o)
        Return o.GetType().GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(o)
    End Function

    ''' <summary>Calls the private handler while a timer answers the modal dialogs it opens.</summary>
    Private Shared Sub Run(o As Object, handler As String, Optional answer As Action(Of Form) = Nothing, Optional args As Object() = Nothing)
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick, Sub()
                                       For Each dlg In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal AndAlso f.Visible).ToList()
                                           ' Each tick answers every visible modal form. Message
                                           ' dialogs get OK and all other forms go to the test's
                                           ' answer.
                                           If TypeOf dlg Is KMain.MessageDialog Then dlg.DialogResult = DialogResult.OK Else answer(dlg)
                                       Next
                                   End Sub
            timer.Start()
            ' The args default to a sender of Nothing and empty EventArgs, matching an ordinary
            ' event handler.
            o.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(o, If(args, {Nothing, EventArgs.Empty}))
        End Using
    End Sub

    Private Shared Sub Ok(dlg As Form)
        ' The dialog's private OK handler is invoked directly instead of clicking a button.
        dlg.GetType().GetMethod("OK_Button_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(dlg, {Nothing, EventArgs.Empty})
    End Sub

    Private Function AddVirtualDevice() As ControlModule
        ' A Virtual-8 device is added as a slave of the master.
        Dim vd As New VirtualDeviceController(New ControlDevice(Path.Combine(Example, "Devices", "Virtual-8.xml")), 1)
        master.ControlModules.Add(vd)
        ' Slave IDs are fixed after the module is added and before its ports are set up.
        master.FixSlavesIds()
        vd.InitPorts()
        Return vd
    End Function

    <Fact>
    Public Sub NavigatorAddsAuxiliaryAndRenamesAndDeletesAPortDevice()
        Using nav As New ProjectNavigator()
            nav.PopulateProjectTreeView(master, master, Example)
            Dim tree As TreeView = Member(nav, "tvSiteByLocation")
            ' The add dialog is answered by selecting RC-6. The module appears under the master
            ' node as "2 - RC-6".
            Run(nav, "AddNodeToolStripMenuItem_Click", Sub(d)
                                                           CType(Member(d, "lstItems"), ListBox).SelectedItem = "RC-6"
                                                           Ok(d)
                                                       End Sub)
            Assert.Equal("2 - RC-6", master.ControlModules.Single().ToString())
            Assert.Contains("2 - RC-6", tree.Nodes(0).Nodes(0).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))

            Dim port As GeneralPort = master.Ports(0)
            port.Description = "Projector"
            tree.SelectedNode = tree.Nodes(0).Nodes(0)
            ' RefreshDescription renames the port's node to its new description. The node is found
            ' below at index 0 under the master node.
            nav.RefreshDescription(port, False)
            Dim device As TreeNode = tree.Nodes(0).Nodes(0).Nodes(0)
            Assert.Equal("Projector", device.Text)
            tree.SelectedNode = device
            ' The menu's Tag is set to the node's Tag, as it would be when the menu is opened on
            ' that node.
            CType(Member(nav, "ContextMenuStripTreeDevice"), ContextMenuStrip).Tag = device.Tag
            Run(nav, "RenameDeviceToolStripMenuItem_Click", Sub(d)
                                                                CType(d, KMain.InputBoxDialog).Value = "Beamer"
                                                                d.DialogResult = DialogResult.OK
                                                            End Sub)
            Assert.Equal("Beamer", device.Text)
            Assert.Equal("Beamer", port.Description)

            ' Deleting a port's device clears the port's description and removes its node. The
            ' port itself stays on the master.
            Run(nav, "DeleteNodeToolStripMenuItem_Click")
            Assert.Equal("", port.Description)
            Assert.DoesNotContain("Beamer", tree.Nodes(0).Nodes(0).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))

            ' Deleting the auxiliary module leaves the master active.
            tree.SelectedNode = tree.Nodes(0).Nodes(0).Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "2 - RC-6")
            Run(nav, "DeleteNodeToolStripMenuItem_Click")
            Assert.Empty(master.ControlModules)
            Assert.Same(master, nav.ActiveControlModule)
            ' After the module is deleted, both the navigator and the selected node refer to the
            ' master.
            Assert.Same(master, CType(tree.SelectedNode.Tag, ProjectTreeItem).ControlModule)
        End Using
    End Sub

    <Fact>
    Public Sub TriggersAddATimerAndDeleteIt()
        Using tr As New Triggers()
            tr.PopulateTriggers(master)
            Dim tree As TreeView = Member(tr, "TriggersTree")
            ' The "timer" category node is selected, so Add makes a TimerTrigger.
            tree.SelectedNode = tree.Nodes("timer")
            Run(tr, "btnAddTrigger_Click", Sub(d)
                                               CType(Member(d, "TextBoxName"), TextBox).Text = "Warmup"
                                               CType(Member(d, "nudTimerMinutes"), NumericUpDown).Value = 2
                                               Ok(d)
                                           End Sub)
            Dim timer As TimerTrigger = master.Triggers.Triggers.OfType(Of TimerTrigger)().Single()
            ' The dialog's name "Warmup" is stored with a "Timer - " prefix.
            Assert.Equal("Timer - Warmup", timer.Description)
            Assert.Equal(2, timer.Minutes)
            Assert.Same(timer, tr.ActiveTrigger)
            Assert.Equal("Timer - Warmup", tree.Nodes("timer").Nodes(0).Text)

            ' Delete removes the active trigger, which is the one just added.
            Run(tr, "BtnDeleteTrigger_Click")
            Assert.DoesNotContain(timer, master.Triggers.Triggers)
            Assert.Equal(0, tree.Nodes("timer").Nodes.Count)
        End Using
    End Sub

    <Fact>
    Public Sub EditorRefusesAnIncompletePortCommandThenAddsItAndTheListDuplicatesIt()
        ' Giving port 0 a driver node supplies the commands the editor lists for it.
        master.Ports(0).DriverTreeNode = New DriverTreeNode("Example", "Projector PJ-1", "1.0")
        Dim trigger As New ScheduleTrigger With {.Description = "Morning"}
        master.Triggers.Triggers.Add(trigger)
        Using editor As New ActionEditor(), list As New ActionList()
            editor.Show()
            editor.PopulateActionEditor(master, master, trigger, Nothing, 1, 1)
            Dim add As Control = Member(editor, "AddContinue")
            CType(Member(editor, "cmbSerialPort"), ListBox).SelectedIndex = 0
            ' A port alone is not enough to add; a command must also be chosen before AddContinue
            ' is enabled.
            Assert.False(add.Enabled)
            Dim commands As ListControl = Member(editor, "cmbSerialDriversCommand")
            commands.SelectedIndex = 0
            Assert.True(add.Enabled)
            Run(editor, "OK_Button_Click")
            Dim action As PortAction = trigger.GetActionList().Single()
            ' The first driver command, "Power On", is stored by name together with the port's
            ' address.
            Assert.Equal("Power On", action.DriversCommandName)
            Assert.Equal(master.Ports(0).PortAddress, action.PortAddress)

            list.ActiveTrigger = trigger
            list.PopulateActionList(master)
            CType(Member(list, "lstActionsList"), ListBox).SelectedIndex = 1
            ' The duplicate is added as a new object, so the trigger ends with two distinct
            ' actions.
            Run(list, "btnDuplicateAction_Click")
            Assert.Equal(2, trigger.GetActionList().Count)
            Assert.NotSame(action, trigger.GetActionList()(1))
        End Using
    End Sub

    <Fact>
    Public Sub FrontPanelButtonCreatesItsTriggerThenSelectsIt()
        ' The virtual device is added first, so the panel shows its keypad.
        Dim vd = AddVirtualDevice()
        Using panel As New FrontPanel()
            panel.PopulateFrontPanel(master, vd)
            Dim raised As New List(Of BasicTrigger)
            AddHandler panel.triggersChanged, Sub(t) raised.Add(t)
            ' The buttons sit two levels inside the wall panel. The one whose KeypadButton tag has
            ' index 3 is used.
            Dim button = CType(Member(panel, "pnlFrontPanelWall"), Control).Controls.Cast(Of Control)().SelectMany(Function(c) c.Controls.Cast(Of Control)()) _
                .First(Function(c) TypeOf c.Tag Is KeypadButton AndAlso CType(c.Tag, KeypadButton).Index = 3)
            Dim click As Object() = {button, New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0)}
            ' The first click finds no trigger for the button. The dialog's answer sets 2 toggles
            ' and creates a ButtonTrigger for the device and button 3.
            Run(panel, "HandleButtonClick", Sub(d)
                                                CType(Member(d, "nudToggles"), NumericUpDown).Value = 2
                                                Ok(d)
                                            End Sub, click)
            Dim trigger As ButtonTrigger = master.Triggers.Triggers.OfType(Of ButtonTrigger)().Single()
            Assert.Equal(2, trigger.ToggleTotalNumber)
            Assert.Equal(vd.ID, trigger.DeviceID)
            Assert.Equal(3, trigger.ButtonID)

            ' On the second click the answer throws if a dialog other than a message opens. Both
            ' clicks must raise triggersChanged with the same trigger, and only one ButtonTrigger
            ' may exist.
            Run(panel, "HandleButtonClick", Sub(d) Throw New Exception("no dialog for a button that has its trigger"), click)
            Assert.Equal({trigger, trigger}, raised)
            Assert.Single(master.Triggers.Triggers.OfType(Of ButtonTrigger)())
        End Using
    End Sub

    ''' <summary>
    ''' main.ksc of a custom trigger whose actions come from the editor (a slave's switcher button)
    ''' and from the action classes (relay, delay).
    ''' </summary>
    <Fact>
    Public Sub ScriptOfACustomTriggerHoldsItsActions()
        ' Adding a device shows it in the Device View, which fills its keypad buttons.
        Using panel As New FrontPanel()
            panel.PopulateFrontPanel(master, AddVirtualDevice())
        End Using
        ' MacroName comes from the master's free schedule names and is used below to find this
        ' trigger's macro in the script.
        Dim trigger As New ScheduleTrigger With {.Description = "Morning", .MacroName = master.Triggers.GetAvailableScheduleTriggerName()}
        master.Triggers.Triggers.Add(trigger)
        Dim relay As GeneralPort = master.Ports.First(Function(p) TypeOf p Is RelayPort)
        ' The relay action and the delay are added before the editor's switcher action, so the
        ' script must keep that order.
        trigger.AddAction(New PortAction With {.PortAddress = relay.PortAddress, .RelayCommand = ActionParts.RelayCommand.Off})
        trigger.AddAction(New DelayAction With {.Delay = 2000})
        Using editor As New ActionEditor()
            editor.Show()
            editor.PopulateActionEditor(master, master, trigger, Nothing, 1, 1)
            Dim types As ListBox = Member(editor, "lstActionType")
            ' Picking "Switcher Command" and its first entry makes OK add the slave's switcher
            ' action as the third action.
            types.SelectedItem = types.Items.Cast(Of Object)().First(Function(i) i.ToString() = "Switcher Command")
            CType(Member(editor, "CBSwitcherCmds"), ListControl).SelectedIndex = 0
            Run(editor, "OK_Button_Click")
        End Using
        Dim dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(dir)
        Try
            Dim script As New KScript(master, dir, True)
            ' The port definition file is produced before the main script. ProduceMainKscFile
            ' returns the path it wrote.
            script.ProducePortDefIniFile()
            Dim text As String = File.ReadAllText(script.ProduceMainKscFile())
            ' The macro text runs from its MACRO_START to the next ENDEXECUTE, so actions of other
            ' triggers are not counted.
            Dim macro As String = text.Substring(text.IndexOf("MACRO_START(" & trigger.MacroName & ")"))
            macro = macro.Substring(0, macro.IndexOf("ENDEXECUTE"))
            ' A relay action with the Off command appears in the script as Relay_close.
            Assert.Contains("Relay_close(Relay_11)", macro)
            Assert.Contains("Delay(2000)", macro)
            Assert.Contains("Change_channel(Slave11_Switcher,1)", macro)
            Assert.True(macro.IndexOf("Relay_close") < macro.IndexOf("Delay(2000)"))
        Finally
            Directory.Delete(dir, True)
        End Try
    End Sub
End Class
