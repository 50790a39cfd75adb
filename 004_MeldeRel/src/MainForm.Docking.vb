' Sets up and coordinates the docking windows of the main form. InitializePanelDocker skins the
' DockPanel, LoadPanelDocker places five of the eight tool windows, and
' GetContentFromPersistString maps saved layout strings back to the same single instances. The
' constructor wires the windows' change events to handlers here, so a change of master controller,
' control module, trigger or action refills the windows that depend on it. After a project loads,
' DockerPanelsPopulate fills every window from currentConfig.master, first converting the actions
' of projects saved before major version 2. The rest checks a driver file name against the driver
' store and copies the drivers in use to a folder.
#Region "Using directives"
Imports KMain.Extentions
Imports KMain
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Text
Imports KCommDialogs.Dialogs
Imports System.Threading
Imports WeifenLuo.WinFormsUI.Docking
Imports System.ComponentModel
Imports KMain.KForms
Imports System.Runtime.InteropServices
Imports Telvilor.WebGenerator
Imports KMain.KComponents
Imports KMain.KDialogs
Imports System.Drawing.Printing
Imports System.Reflection
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing
Imports Microsoft.Win32
#End Region

Partial Public Class MainForm
    Inherits KMain.KForms.KFormBaseNoCorners

    Private WithEvents progressBar1 As System.Windows.Forms.ProgressBar

    Private currentConfig As Configuration = New Configuration()
    Private mainDirectory As String = ""
    Private currentProjectFile As String = ""
    ''' <summary>
    ''' These initializers run while mainDirectory is still "", so the four paths start as
    ''' root-relative strings such as "\GL\TelvilorFiles\". They do not follow later changes to
    ''' mainDirectory unless they are assigned again.
    ''' </summary>
    Private GLTelvilorFilesFolder As String = mainDirectory + "\GL\TelvilorFiles\"
    Private GLTelvilorConfPath As String = mainDirectory + "\GL\TelvilorFiles\TelvilorConf.ini"
    Private WebAccessFolderPath As String = mainDirectory + "\GL\WebAccess"
    Private GLFolder As String = mainDirectory + "\GL\"
    ''' There is a default settings file and a defualt drivers file.
    ''' The default settings and drivers file will normally not be used,
    ''' except in the case when a new project is opened, or a configuration file is loaded
    ''' to replace the existing project.
    Private defaultConfigFileName As String = ""
    Private defaultDriversFileName As String = ""
    Private defaultSettingsFileName As String = ""
    ''' <summary>
    ''' Bare file names with no folder part, unlike the three ...FileName fields above, which start
    ''' empty.
    ''' </summary>
    Private defaultSettingsFile As String = "Settings3.xml"
    Private defaultDriversFile As String = "Drivers3.xml"
    Private defaultConfigFile As String = "_Default3.cfg"


    ''' <summary>
    ''' knetSetFileChanged replaces this reference outright, so code holding the previous builder
    ''' keeps the old content.
    ''' </summary>
    Public KnetSetFile As StringBuilder = New StringBuilder()
    Public TelvilorConfForGL As StringBuilder = New StringBuilder()

    ''' <summary>
    ''' Each docking window is created once and reused. CloseAllDocuments only detaches and hides
    ''' them, and layout restore returns these same objects, so their state survives a reload of the
    ''' layout.
    ''' </summary>
    Private _projectNavigator As ProjectNavigator = New ProjectNavigator()
    Private _triggers As Triggers = New Triggers()
    Private _actionList As ActionList = New ActionList()
    Private _portManager As PortManager = New PortManager()
    Private _frontPanel As FrontPanel = New FrontPanel()
    Private _actionEditor As ActionEditor = New ActionEditor()
    Private _deviceSettings As DeviceSettings = New DeviceSettings()
    Private _webSettings As WebForm = New WebForm()

#Region "Constructor"
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' InitializeComponent must run first so the designer's controls, DockPanel1 included,
        ' exist before styles and handlers touch them.
        Me.UpdateStyles()
        ' Add any initialization after the InitializeComponent() call.
        KStyle.SetStyle(KStyle.K_STYLES.SYSTEM, KStyle.K_CATEGORY.GENERAL)
        KStyle.K_PORGRAM_NAME = "Telvilor K-Config"
        KStyle.K_PORGRAM_VERSION = Application.ProductVersion
        Dim curVersion As Version = Reflection.Assembly.GetExecutingAssembly().GetName().Version
        ' The release date is derived from the assembly version: Build counts days after 1 Jan
        ' 2000 and Revision counts seconds since midnight divided by two. For example, Revision
        ' 21600 adds 43200 seconds, which is noon. Only the day/month/year part is kept.
        KStyle.K_PORGRAM_RELEASE_DATE = (New DateTime(2000, 1, 1).AddDays(Convert.ToDouble(curVersion.Build)).AddSeconds(Convert.ToDouble(curVersion.Revision * 2))).ToString("dd/MM/yyyy")
        ' Binds the layout-restore callback to GetContentFromPersistString, so persisted entries
        ' resolve to the window fields above.
        m_deserializeDockContent = New DeserializeDockContent(AddressOf GetContentFromPersistString)
        Dim splash As New SplashScreen
        splash.CloseOnFinish = True
        splash.FadeOnOpen = True
        ' The splash dialog is shown while the form is still being constructed and closes by
        ' itself when done.
        splash.ShowKDialog()

        ' This wiring is what keeps the windows in step. Both the front panel and the port manager
        ' raise triggersChanged into the same handler, and the device settings window can push a
        ' new KnetSet builder or ask for a reconnect.
        AddHandler _projectNavigator.activeControlModuleChanged, AddressOf activeControlChanged
        AddHandler _projectNavigator.masterControllerChanged, AddressOf masterControllerChanged
        AddHandler _projectNavigator.disconnectMaster, AddressOf DisconnectMaster
        AddHandler _triggers.activeTriggerChanged, AddressOf activeTriggerChanged
        AddHandler _actionList.actionChanged, AddressOf selectedActionChanged
        AddHandler _frontPanel.triggersChanged, AddressOf triggersChanged
        AddHandler _actionEditor.actionChanged, AddressOf actionChanged
        AddHandler _portManager.projectManagerChanged, AddressOf projectManagerChanged
        AddHandler _portManager.triggersChanged, AddressOf triggersChanged
        AddHandler _deviceSettings.knetSetFileChanged, AddressOf knetSetFileChanged
        AddHandler _deviceSettings.reconnect, AddressOf Reconnect


        ' Only when a debugger is attached, so normal runs keep those properties hidden.
        If System.Diagnostics.Debugger.IsAttached Then SetHiddenPropertiesToVisible()
    End Sub
#End Region

    ''' <summary>
    ''' The auto-hide strips get a grey background with blue tabs and grey text. Document and
    ''' tool-window tabs get white active tabs with button-coloured text and blue inactive tabs with
    ''' grey text. DocumentStyle.DockingWindow keeps documents inside the dock panel rather than as
    ''' separate MDI children.
    ''' </summary>
    Public Sub InitializePanelDocker()
        Dim tabStripSkin As New AutoHideStripSkin
        tabStripSkin.DockStripGradient.StartColor = Color.FromArgb(219, 220, 222)
        tabStripSkin.DockStripGradient.EndColor = Color.FromArgb(219, 220, 222)
        tabStripSkin.DockStripGradient.LinearGradientMode = Drawing2D.LinearGradientMode.ForwardDiagonal
        tabStripSkin.TabGradient.StartColor = Color.FromArgb(3, 93, 176)
        tabStripSkin.TabGradient.EndColor = Color.FromArgb(3, 93, 176)
        tabStripSkin.TabGradient.TextColor = Color.FromArgb(219, 220, 222)
        tabStripSkin.TextFont = New Font("Arial", 8)
        DockPanel1.Theme.Skin.AutoHideStripSkin = tabStripSkin

        Dim tabSkin As New DockPaneStripSkin
        tabSkin.DocumentGradient.DockStripGradient.StartColor = KStyle.K_STYE_BUTTON_NORMAL
        tabSkin.DocumentGradient.DockStripGradient.EndColor = KStyle.K_STYE_BUTTON_NORMAL
        tabSkin.DocumentGradient.ActiveTabGradient.StartColor = Color.White
        tabSkin.DocumentGradient.ActiveTabGradient.EndColor = Color.White
        tabSkin.DocumentGradient.ActiveTabGradient.TextColor = KStyle.K_STYE_BUTTON_NORMAL
        tabSkin.DocumentGradient.InactiveTabGradient.StartColor = Color.FromArgb(3, 93, 176)
        tabSkin.DocumentGradient.InactiveTabGradient.EndColor = Color.FromArgb(3, 93, 176)
        tabSkin.DocumentGradient.InactiveTabGradient.TextColor = Color.FromArgb(219, 220, 222)

        tabSkin.ToolWindowGradient.DockStripGradient.StartColor = KStyle.K_STYE_BUTTON_NORMAL
        tabSkin.ToolWindowGradient.DockStripGradient.EndColor = KStyle.K_STYE_BUTTON_NORMAL
        tabSkin.ToolWindowGradient.ActiveTabGradient.StartColor = Color.White
        tabSkin.ToolWindowGradient.ActiveTabGradient.EndColor = Color.White
        tabSkin.ToolWindowGradient.ActiveTabGradient.TextColor = KStyle.K_STYE_BUTTON_NORMAL
        tabSkin.ToolWindowGradient.InactiveTabGradient.StartColor = Color.FromArgb(3, 93, 176)
        tabSkin.ToolWindowGradient.InactiveTabGradient.EndColor = Color.FromArgb(3, 93, 176)
        tabSkin.ToolWindowGradient.InactiveTabGradient.TextColor = Color.FromArgb(219, 220, 222)

        tabSkin.ToolWindowGradient.ActiveCaptionGradient.StartColor = KStyle.K_STYE_BUTTON_NORMAL
        tabSkin.ToolWindowGradient.ActiveCaptionGradient.EndColor = KStyle.K_STYE_BUTTON_NORMAL
        tabSkin.ToolWindowGradient.ActiveCaptionGradient.TextColor = Color.White
        tabSkin.TextFont = New Font("Arial", 8)

        DockPanel1.Theme.Skin.DockPaneStripSkin = tabSkin

        DockPanel1.DocumentStyle = DocumentStyle.DockingWindow
        DockPanel1.DefaultFloatWindowSize = New Size(400, 400)

    End Sub


    ''' <summary>
    ''' Layout is suspended while everything is closed and re-docked, then resumed once. The Show
    ''' calls are ordered because each one docks against the Pane of a window shown before it, so
    ''' moving a line above the window it refers to would target a pane that is not yet docked. The
    ''' port manager, device settings and web form windows are not placed here.
    ''' </summary>
    Private Sub LoadPanelDocker()
        DockPanel1.SuspendLayout(True)

        CloseAllDocuments()
        _projectNavigator.Show(DockPanel1, DockState.Document)
        _frontPanel.Show(_projectNavigator.Pane, DockAlignment.Bottom, 0.5)
        _actionEditor.Show(_frontPanel.Pane, DockAlignment.Right, 0.5)
        _triggers.Show(_projectNavigator.Pane, DockAlignment.Right, 0.7)
        _actionList.Show(_triggers.Pane, DockAlignment.Right, 0.5)
        ' ResumeLayout(True, True) applies the pending layout after all five windows are placed,
        ' and Invalidate forces a repaint of the new arrangement.
        DockPanel1.ResumeLayout(True, True)


        DockPanel1.Invalidate()
    End Sub

    ''' <summary>
    ''' The match uses Contains, tested in this order, and the first hit wins. A persist string
    ''' naming none of these windows yields Nothing.
    ''' </summary>
    Private Function GetContentFromPersistString(ByVal persistString As String) As IDockContent
        If persistString.Contains("ProjectNavigator") Then
            Return _projectNavigator
        ElseIf persistString.Contains("Triggers") Then
            Return _triggers
        ElseIf persistString.Contains("FrontPanel") Then
            Return _frontPanel
        ElseIf persistString.Contains("ActionList") Then
            Return _actionList
        ElseIf persistString.Contains("ActionEditor") Then
            Return _actionEditor
        ElseIf persistString.Contains("PortManager") Then
            Return _portManager
        ElseIf persistString.Contains("DeviceSettings") Then
            Return _deviceSettings
        ElseIf persistString.Contains("WebForm") Then
            Return _webSettings
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' close all documents
    ''' </summary>
    Private Sub CloseAllDocuments()
        ' Walks Contents from the last index down to 0; with three contents it visits 2, 1, 0.
        ' Detaching a window takes it out of Contents, so walking forward would shift later
        ' entries down and skip some of them.
        Dim lastIndex As Integer = DockPanel1.Contents.Count - 1
        For i As Integer = 0 To lastIndex
            If TypeOf DockPanel1.Contents(lastIndex - i) Is IDockContent Then
                Dim form As IDockContent = DockPanel1.Contents(lastIndex - i)
                form.DockHandler.DockPanel = Nothing
            End If
        Next

        ' After detaching, each window is also hidden, so none stays visible on its own. The
        ' guards only write Visible when it is currently True.
        If _projectNavigator.Visible Then _projectNavigator.Visible = False
        If _triggers.Visible Then _triggers.Visible = False
        If _frontPanel.Visible Then _frontPanel.Visible = False
        If _actionList.Visible Then _actionList.Visible = False
        If _actionEditor.Visible Then _actionEditor.Visible = False
        If _portManager.Visible Then _portManager.Visible = False
        If _deviceSettings.Visible Then _deviceSettings.Visible = False
        If _webSettings.Visible Then _webSettings.Visible = False
    End Sub


    ''' <summary>
    ''' The navigator is filled once without arguments, then again with the master when one exists.
    ''' The triggers window is filled before the action list takes its ActiveTrigger. The action
    ''' editor comes after the action list because it reads the list's active action, toggle and
    ''' state. When currentConfig.master is Nothing, every window is populated with Nothing.
    ''' </summary>
    Private Sub DockerPanelsPopulate()
        _projectNavigator.PopulateProjectTreeView()
        _activeMasterController = currentConfig.master
        If (_activeMasterController IsNot Nothing) Then

            '' If the project was saved by a version lower than 2,
            '' convert its actions to the current format
            '' (delays are converted from seconds to milliseconds).
            '' It is done once here:
            Dim version As Version = New Version(currentConfig.softwareVersion)
            If version.Major < 2 Then
                UpdateActionsToVersion()
            End If

            _projectNavigator.PopulateProjectTreeView(_activeMasterController, _activeMasterController, mainDirectory)
        End If

        _triggers.PopulateTriggers(_activeMasterController)
        _actionList.ActiveTrigger = _triggers.ActiveTrigger
        _actionList.PopulateActionList(_activeMasterController)

        _portManager.PopulatePortManager(_activeMasterController, _activeMasterController)

        _frontPanel.PopulateFrontPanel(_activeMasterController, _activeMasterController)
        _actionEditor.PopulateActionEditor(_activeMasterController, _activeMasterController, _triggers.ActiveTrigger, _actionList.ActiveAction, _actionList.ActiveToggle, _actionList.ActiveState)
        _deviceSettings.PopulateGeneralSettings(_activeMasterController, _activeMasterController, currentConnection)
        _webSettings.PopulateWebSettings(_activeMasterController, GLTelvilorFilesFolder)

    End Sub

    ''' <summary>
    ''' The connect menu item's caption serves as the connection state. Only while it reads
    ''' "Disconnect" is the click handler called, with Nothing as sender and event args, to run the
    ''' disconnect path.
    ''' </summary>
    Private Sub DisconnectMaster()
        If connectToolStripMenuItem.Text.Contains("Disconnect") Then
            connectToolStripMenuItem_Click(Nothing, Nothing)
        End If
    End Sub

#Region "Events Handlers"

    ''' <summary>
    ''' Passes the changed port on to the navigator so it can refresh its description; clear is
    ''' forwarded unchanged.
    ''' </summary>
    Private Sub projectManagerChanged(ByVal port As GeneralPort, ByVal clear As Boolean)
        _projectNavigator.RefreshDescription(port, clear)
    End Sub

    ''' <summary>
    ''' Only the windows tied to a single module are refilled. Triggers, the action list and the
    ''' action editor keep their content, since the code here fills them from the master controller.
    ''' </summary>
    Private Sub activeControlChanged(ByVal activeControlModule As ControlModule)
        '' If active control module was changed, refresh several windows
        _portManager.PopulatePortManager(activeControlModule, _activeMasterController)
        _frontPanel.PopulateFrontPanel(_activeMasterController, activeControlModule)
        _deviceSettings.PopulateGeneralSettings(_activeMasterController, activeControlModule, currentConnection)

    End Sub

    ''' <summary>
    ''' The new master is stored before anything else because every Populate call below reads
    ''' _activeMasterController. The module-level windows take the navigator's current
    ''' ActiveControlModule.
    ''' </summary>
    Private Sub masterControllerChanged(ByVal masterController As MasterController)
        '' If Master controller is changed the Trigger manager, Front panel,
        '' Action list and Action editor should be populated.
        _activeMasterController = masterController
        _triggers.PopulateTriggers(_activeMasterController)
        _actionList.ActiveTrigger = _triggers.ActiveTrigger
        _actionList.PopulateActionList(_activeMasterController)
        _actionEditor.PopulateActionEditor(_activeMasterController, _projectNavigator.ActiveControlModule, _triggers.ActiveTrigger, _actionList.ActiveAction, _actionList.ActiveToggle, _actionList.ActiveState)
        _frontPanel.PopulateFrontPanel(_activeMasterController, _projectNavigator.ActiveControlModule)
        _portManager.PopulatePortManager(_projectNavigator.ActiveControlModule, _activeMasterController)
        _webSettings.PopulateWebSettings(_activeMasterController, GLTelvilorFilesFolder)
        _deviceSettings.PopulateGeneralSettings(_activeMasterController, _projectNavigator.ActiveControlModule, currentConnection)
    End Sub

    Private Sub knetSetFileChanged(ByVal knetset As StringBuilder)
        KnetSetFile = knetset
    End Sub

    ''' <summary>
    ''' When no trigger is given, the current selection is captured before PopulateTriggers runs,
    ''' because refilling may move the selection. It is then reapplied to both the triggers window
    ''' and the action list.
    ''' </summary>
    Private Sub triggersChanged(ByVal newTrigger As BasicTrigger)
        Dim usedTrigger As BasicTrigger = newTrigger
        If (usedTrigger Is Nothing) Then
            usedTrigger = _triggers.ActiveTrigger
        End If
        _triggers.PopulateTriggers(_activeMasterController)
        _triggers.ActiveTrigger = usedTrigger
        _actionList.ActiveTrigger = usedTrigger
        _actionList.PopulateActionList(_activeMasterController)
    End Sub

    ''' <summary>
    ''' The argument is not used; the action list follows whatever _triggers reports as active.
    ''' </summary>
    Private Sub activeTriggerChanged(ByVal newTrigger As BasicTrigger)
        _actionList.ActiveTrigger = _triggers.ActiveTrigger
        _actionList.PopulateActionList(_activeMasterController)
    End Sub

    ''' <summary>
    ''' Passes the master as both the controller and the module argument, the same way
    ''' DockerPanelsPopulate does.
    ''' </summary>
    Private Sub selectedActionChanged(ByVal newAction As BasicAction)
        _actionEditor.PopulateActionEditor(_activeMasterController, _activeMasterController, _triggers.ActiveTrigger, _actionList.ActiveAction, _actionList.ActiveToggle, _actionList.ActiveState)
    End Sub

    ''' <summary>
    ''' Toggle and state are read before PopulateActionList and written back afterwards, so the
    ''' user's toggle and state selection survives the refill. The triggers window is refilled only
    ''' for a new trigger, so that trigger exists in its list before it is selected.
    ''' </summary>
    Private Sub actionChanged(ByVal newTrigger As BasicTrigger, ByVal isNew As Boolean)
        Dim activeToggle As Integer = _actionList.ActiveToggle
        Dim activeState As Integer = _actionList.ActiveState
        If (isNew) Then
            _triggers.PopulateTriggers(_activeMasterController)
            _triggers.ActiveTrigger = newTrigger
        End If
        _actionList.ActiveTrigger = newTrigger
        _actionList.PopulateActionList(_activeMasterController)
        _actionList.ActiveToggle = activeToggle
        _actionList.ActiveState = activeState
    End Sub

    ''' <summary>
    ''' If the project was saved by a version lower than 2,
    ''' convert its actions to the current format:
    ''' button, LCD, panel and leds actions are wrapped in keypad actions,
    ''' and delays are converted from seconds to milliseconds.
    ''' It is done once here:
    ''' </summary>
    Private Sub UpdateActionsToVersion()
        For Each trigger As BasicTrigger In _activeMasterController.Triggers.Triggers
            Dim i As Integer = 0
            ' Index i is not advanced after wrapping an action. Removing the original lets the
            ' next action move into slot i, so advancing would skip it. Only delays and other
            ' types step i forward.
            While i < trigger.ActionList.Count
                Dim action As BasicAction = trigger.ActionList(i)
                Dim delay As Boolean = False
                If (action.Type = ActionType.Button) Then
                    Dim keypadBtnAction As KeypadAction = New KeypadAction(KeypadActionType.Button)
                    Dim btnAction As ButtonAction = CType(action, ButtonAction)
                    ' Copies the full colour into the plain RGB field as an ARGB integer before
                    ' the button action is moved into its keypad wrapper.
                    btnAction.BtnRGBColor = btnAction.BtnLightFullColor.RgbColor.ToArgb()
                    keypadBtnAction.Actions.Add(btnAction)
                    ' The wrapper takes over the original toggle and state numbers, so the action
                    ' stays under the same toggle and state after conversion.
                    keypadBtnAction.ToggleNumber = action.ToggleNumber
                    keypadBtnAction.StateNumber = action.StateNumber
                    trigger.AddAction(keypadBtnAction)
                    trigger.RemoveAction(action)
                ElseIf (action.Type = ActionType.LCD) Then
                    Dim keypadLcdAction As KeypadAction = New KeypadAction(KeypadActionType.LCD)
                    keypadLcdAction.Actions.Add(action)
                    keypadLcdAction.ToggleNumber = action.ToggleNumber
                    keypadLcdAction.StateNumber = action.StateNumber
                    trigger.AddAction(keypadLcdAction)
                    trigger.RemoveAction(action)
                ElseIf (action.Type = ActionType.Panel) Then
                    Dim keypadPanelAction As KeypadAction = New KeypadAction(KeypadActionType.Panel)
                    keypadPanelAction.Actions.Add(action)
                    keypadPanelAction.ToggleNumber = action.ToggleNumber
                    keypadPanelAction.StateNumber = action.StateNumber
                    trigger.AddAction(keypadPanelAction)
                    trigger.RemoveAction(action)
                ElseIf (action.Type = ActionType.Leds) Then
                    Dim keypadLedsAction As KeypadAction = New KeypadAction(KeypadActionType.Leds)
                    keypadLedsAction.Actions.Add(action)
                    keypadLedsAction.ToggleNumber = action.ToggleNumber
                    keypadLedsAction.StateNumber = action.StateNumber
                    trigger.AddAction(keypadLedsAction)
                    trigger.RemoveAction(action)
                ElseIf (action.Type = ActionType.Delay) Then
                    Dim delayAct As DelayAction = CType(action, DelayAction)
                    ' Seconds become milliseconds; for example, 3 becomes 3000. Running the
                    ' conversion twice would multiply again, which is why it is limited to
                    ' projects below major version 2. A product too large for UInteger raises
                    ' OverflowException.
                    delayAct.Delay = CType((delayAct.Delay * 1000), UInteger)
                    i += 1
                Else
                    i += 1
                End If
            End While
            '' while
        Next
        '' foreach
    End Sub

#End Region
    ''' <summary>
    ''' Expects a name of the form Vendor_Device_Revision.ext. For example, "Acme_Box_R2.xml" gives
    ''' vendor "Acme", device "Box" and revision "R2". The revision is cut at the last dot, so
    ''' "R2.1.xml" gives "R2.1". Fewer than three parts, or no dot in the third part, throws inside
    ''' the Try and ends as False.
    ''' </summary>
    Private Function IsDriverExist(ByVal curDrvFileName As String) As Boolean
        Try
            Dim fileNameParsing() As String = curDrvFileName.Split(New [Char]() {"_"c})
            Dim vendorName As String = fileNameParsing(0)
            Dim deviceName As String = fileNameParsing(1)
            Dim revision As String = fileNameParsing(2).Substring(0, fileNameParsing(2).LastIndexOf("."))
            Dim vendorList As List(Of DriverManager.Vendor) = DriverManager.Drivers.GetInstance().GetVendors()
            For Each vendor As DriverManager.Vendor In vendorList
                Dim deviceList As List(Of DriverManager.Device) = vendor.Devices
                ' A match requires vendor, device and revision names to be equal at each level.
                ' The first full match returns True at once.
                If (vendor.Name = vendorName) Then
                    For Each device As DriverManager.Device In deviceList
                        Dim revisionList As List(Of DriverManager.Revision) = device.Revisions
                        If (device.Name = deviceName) Then
                            For Each _revision As DriverManager.Revision In revisionList
                                If (_revision.Name = revision) Then
                                    Return True
                                End If
                            Next _revision
                        End If
                    Next device
                End If
            Next vendor
        Catch
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Save each driver in use to the given folder.
    ''' </summary>
    ''' <param name="fileName">Directory name.</param>
    Private Sub SaveDrivers(ByVal fileName As String)
        ' Without an active master controller nothing is written, not even driversTree.xml.
        If _activeMasterController Is Nothing Then Return
        Dim driversInUse As Dictionary(Of String, DriverManager.Revision) = GetDriversInUse()
        ' Keys are Manufacturer_Model_Revision names. Drivers missing from the driver store are
        ' skipped without notice.
        For Each driverInUse As String In From _driverInUse In driversInUse Where _driverInUse.Value IsNot Nothing Select _driverInUse.Key
            ' Each remaining key is looked up again in the same dictionary and saved together with
            ' its revision into the target folder.
            SaveDriverInUseForCurConfiguration(driverInUse, driversInUse(driverInUse), fileName)
        Next
        ''copy the driversTree.xml file to the kcs folder
        Try
            ' File.Copy overwrites, so an existing driversTree.xml in the folder is replaced.
            ' Any error, like a missing source or folder, is swallowed.
            File.Copy(mainDirectory & "\driversTree.xml", fileName & "\driversTree.xml", True)
        Catch ex As Exception

        End Try
    End Sub
End Class
