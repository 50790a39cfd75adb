' Declares the state of the application's main window: the designer-made controls, the path and
' file-name strings for settings, drivers and configuration files, the device connection objects,
' and references to the project objects currently selected for editing. The class is Partial, so
' every field here is shared with the other parts of frmMain, which read and write them. Controls
' declared WithEvents can be bound to handlers with Handles clauses in any part of the class. Most
' fields are reference types with no initializer, so they hold Nothing until some part of the
' class assigns them. The Booleans start as False and the Integers start as 0.
Imports System.ComponentModel
Imports System.IO.Packaging
Imports TelvilorXMLConvertRC_VB
Imports System.IO.Ports
Imports Serialization


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain


    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Both _activeAction and _oldAction are typed BasicAction, so either can hold any BasicAction
    ''' object or subtype instance. _portAction is typed more narrowly as PortAction.
    ''' </summary>
    Private _activeAction As BasicAction
    Private _portAction As PortAction
    Private _oldAction As BasicAction
    ''' <summary>
    ''' This is the designer's container for non-visual components such as the ImageList and
    ''' ContextMenuStrip fields below. In the usual Windows Forms pattern it is disposed together
    ''' with the form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer


    ''' <summary>
    ''' Friend makes these controls reachable from the whole assembly, not only from frmMain.
    ''' WithEvents lets handlers attach through Handles clauses rather than AddHandler calls.
    ''' </summary>
    Friend WithEvents LoadProjectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewProjectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WebGenratorprocessToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReadConfigurationToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConfigurationSetupToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeviceFormatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents TreeToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents AddNodeToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents DeleteNodeToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CopyToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PasteToolStripButton As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' The project tree control. Its three context menus (ContextMenuStripTreeItem,
    ''' ContextMenuStripTreePlace and ContextMenuStripTreeDevice) are declared separately below,
    ''' each with its own set of menu items.
    ''' </summary>
    Friend WithEvents tvSiteByLocation As System.Windows.Forms.TreeView
    Friend WithEvents tabsProjectItem As System.Windows.Forms.TabControl
    Friend WithEvents tabFrontPanel As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents tbTrigger As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents btnUpAction As System.Windows.Forms.Button
    Friend WithEvents btnDownAction As System.Windows.Forms.Button
    ''' <summary>
    ''' The action list is paired with move-up, move-down, duplicate and delete buttons declared
    ''' around it.
    ''' </summary>
    Friend WithEvents lstActionsList As System.Windows.Forms.ListBox
    Friend WithEvents btnDuplicateAction As System.Windows.Forms.Button
    Friend WithEvents btnDeleteAction As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel13 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlFrontPanelWall As System.Windows.Forms.Panel
    Friend WithEvents DeviceLabel As System.Windows.Forms.Label
    Friend WithEvents tabPortsManager As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel24 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlPortsView As System.Windows.Forms.Panel
    Friend WithEvents tblPortsView As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button21 As System.Windows.Forms.Button
    Friend WithEvents tabGeneralSettings As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel25 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' Two separate image lists are kept, so that tree nodes or buttons can draw from a hardware
    ''' set or a small-icon set.
    ''' </summary>
    Friend WithEvents HardwareImageList As System.Windows.Forms.ImageList
    Friend WithEvents ilSmallIcons As System.Windows.Forms.ImageList
    Friend WithEvents ContextMenuStripTreeItem As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddNodeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteNodeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStripButton As System.Windows.Forms.ContextMenuStrip
    ''' <summary>
    ''' The Press, Hold and Release items and the Toggle2 to Toggle4 items are separate menu items,
    ''' so each can be given its own Handles clause.
    ''' </summary>
    Friend WithEvents ToolStripMenuItemPress As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemHold As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemRelease As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Toggle2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Toggle3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Toggle4ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStripTreePlace As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RenameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddNodeToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStripTreeDevice As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RenameDeviceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteNodeToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TableLayoutPanel26 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RearPanel As System.Windows.Forms.TabPage
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents pbPortsImage As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' A context menu with a single timeout item, separate from the button menu above it.
    ''' </summary>
    Friend WithEvents ContextMenuTimeout As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItemTimeout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblConnection As System.Windows.Forms.Label
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    ''' <summary>
    ''' The action-creation area combines a type list (lstActionType), a description box, a
    ''' wait-duration box and a tab control with one page per action kind.
    ''' </summary>
    Friend WithEvents PanelActionCreator As System.Windows.Forms.Panel
    Friend WithEvents AddContinue As System.Windows.Forms.Button
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents txtActionDescription As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents nudWaitDuration As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents lstActionType As System.Windows.Forms.ListBox
    Friend WithEvents pnlAction As System.Windows.Forms.Panel
    ''' <summary>
    ''' Tab pages follow for serial send, relay, button light, button state, group label, switcher
    ''' and power amplifier actions.
    ''' </summary>
    Friend WithEvents tabsAction As System.Windows.Forms.TabControl
    Friend WithEvents tabActionSendSerial As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlActionSendSerialDriver As System.Windows.Forms.Panel
    Friend WithEvents btnSerialDefaultDriver As System.Windows.Forms.Button
    Friend WithEvents lblSerialDriver As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents cmbSerialDriversCommand As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbSerialPort As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tabActionRelay As System.Windows.Forms.TabPage
    Friend WithEvents pnlRelayPulseDuration As System.Windows.Forms.Panel
    ''' <summary>
    ''' Relay pulse length is entered through a NumericUpDown, so its range and step come from the
    ''' designer settings of that control.
    ''' </summary>
    Friend WithEvents nudRelayPulseDuration As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents cmbRelayCommand As System.Windows.Forms.ComboBox
    Friend WithEvents cmbRelayPort As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents tabActionButtonLight As System.Windows.Forms.TabPage
    Friend WithEvents lblSetColor As System.Windows.Forms.Label
    Friend WithEvents btnButtonLightFullColor As System.Windows.Forms.Button
    Friend WithEvents tblButtonLightActionProperties As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmbButtonLightAction As System.Windows.Forms.ComboBox
    Friend WithEvents cmbButtonLightTarget As System.Windows.Forms.ComboBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents tabActionButtonState As System.Windows.Forms.TabPage
    Friend WithEvents cmbButtonStateTarget As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbButtonState As System.Windows.Forms.ComboBox
    Friend WithEvents tabActionGroupLabel As System.Windows.Forms.TabPage
    Friend WithEvents txtChangeGroupLabel As System.Windows.Forms.TextBox
    Friend WithEvents cmbGroupLabelId As System.Windows.Forms.ComboBox
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents SwitcherTabPage As System.Windows.Forms.TabPage
    Friend WithEvents CBSwitcherCmds As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents tabPowerAmp As System.Windows.Forms.TabPage
    Friend WithEvents CBVolumeAction As System.Windows.Forms.ComboBox
    Friend WithEvents VolumeMuteLabel As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel18 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' The general-settings group holds text boxes for name, ID, firmware version, serial number
    ''' and model, plus a dim-power combo box and a button that applies the details.
    ''' </summary>
    Friend WithEvents grpGeneralSettings As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblDimLigthPower As System.Windows.Forms.Label
    Friend WithEvents CmbxDimPower As System.Windows.Forms.ComboBox
    Friend WithEvents lblKnetID As System.Windows.Forms.Label
    Friend WithEvents lblFW As System.Windows.Forms.Label
    Friend WithEvents txtKnetID As System.Windows.Forms.TextBox
    Friend WithEvents lblSN As System.Windows.Forms.Label
    Friend WithEvents txtFirmwareVersion As System.Windows.Forms.TextBox
    Friend WithEvents lblModel As System.Windows.Forms.Label
    Friend WithEvents txtSN As System.Windows.Forms.TextBox
    Friend WithEvents txtModelName As System.Windows.Forms.TextBox
    Friend WithEvents BtnSetDeviceDetails As System.Windows.Forms.Button
    Friend WithEvents gbConnection As System.Windows.Forms.GroupBox
    Friend WithEvents lblDetailsConnection As System.Windows.Forms.Label
    Friend WithEvents btnConnect As System.Windows.Forms.Button
    Friend WithEvents SetKnetIDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditDeviceViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' This menu item is the parent of the three fixed device items Device1 to Device3 that follow
    ''' it.
    ''' </summary>
    Friend WithEvents SetSameAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Device1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Device2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Device3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cbEnableWeb As System.Windows.Forms.CheckBox
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents lblDesc As System.Windows.Forms.Label
    ''' <summary>
    ''' Public fields from here on are visible to any code that holds a frmMain reference, not only
    ''' to this class.
    ''' </summary>
    Public wasRestart As Boolean
    ''' <summary>
    ''' Holds a FileIOPermission object from System.Security.Permissions. Because it is Public,
    ''' other classes can read or replace it.
    ''' </summary>
    Public permissions As System.Security.Permissions.FileIOPermission
    Public currentConfig As Configuration


    ''' <summary>
    ''' Path fields come in one set per file kind (settings, drivers, config), with a file-name
    ''' field and a file field for each kind. A parallel Load set and an Old set of the same kinds
    ''' follow below.
    ''' </summary>
    Public mainDirectory As String
    Public defaultSettingsFileName As String
    Public defaultDriversFileName As String
    Public defaultConfigFileName As String
    Public defaultSettingsFile As String
    Public defaultDriversFile As String
    Public defaultConfigFile As String


    ''' <summary>
    ''' Load variants exist only as file names, with no matching full-file fields.
    ''' </summary>
    Public defaultLoadSettingsFileName As String
    Public defaultLoadDriversFileName As String
    Public defaultLoadConfigFileName As String


    ''' <summary>
    ''' The Old set mirrors the first set field for field: three file names and three files.
    ''' </summary>
    Public defaultSettingsFileNameOld As String
    Public defaultDriversFileNameOld As String
    Public defaultConfigFileNameOld As String
    Public defaultSettingsFileOld As String
    Public defaultDriversFileOld As String
    Public defaultConfigFileOld As String
    ''' <summary>
    ''' A List field with no New, so it is Nothing until some code creates or assigns a list.
    ''' </summary>
    Public deviceEthernetPorts As List(Of GeneralComm.EthernetPort)
    Public TelvilorConfForGL As Text.StringBuilder
    Public TelvilorRcConfig_2_Directory As String
    ''' <summary>
    ''' A validation flag and its message are kept side by side, so one can be read together with
    ''' the other after a script write.
    ''' </summary>
    Public WriteMacroScriptValidationFlag As Boolean
    Public WriteMacroScriptErrorMessage As String

    ''' <summary>
    ''' Unlike the other reference fields, currentConn is created with New at declaration. It
    ''' therefore exists as soon as the form is constructed, before any load or connect code runs.
    ''' </summary>
    Public currentConn As New GeneralComm.Connections
    ''' <summary>
    ''' Both StringBuilders are declared without New, so they must be created before Append is
    ''' called on them.
    ''' </summary>
    Public RegisterAlerts As System.Text.StringBuilder
    Public KnetSetFile As System.Text.StringBuilder
    Friend WithEvents lblButtonColor As System.Windows.Forms.Label


    ''Response query constants
    Private Const ResponseQueryNoResponseText As String = "No response querying"
    ''' <summary>
    ''' These texts differ in what they check. This one acts only when no reply arrives. The next
    ''' one also acts when a reply arrives but does not match.
    ''' </summary>
    Private Const ResponseQueryResponseText As String = "If there is no response -- flash led and exit macro"
    Private Const ResponseQuerySpecificResponseText As String = "If there is no response or response doesn't match -- flash led and exit macro"

    'A variable used to hold what format the response text will be displayed 
    'in for the user (hex / dec etc)
    Private displayResponseAs As Integer
    ''' <summary>
    ''' Starts as False, like every uninitialized Boolean field in this class.
    ''' </summary>
    Private IsThisTheFirstConnection As Boolean

    'Module-level variable that holds the current device detail.
    Private currentDeviceDetail As GeneralComm.DeviceDetail

    'Module level variable that is used to check for a timeout when waiting for the device response.
    Private TimeOut As Date

    'Module level variable that holds the last string result received from the device.
    Private StringResult As String

    Private ss() As String

    ''' <summary>
    ''' Four feature and mode flags, all starting as False until code sets them.
    ''' </summary>
    Private IsStandAloneConfiguration As Boolean
    Private IsDeviceConnectInLoadfunction As Boolean
    Private NotSupportedOption As Boolean
    Private WebPagesFeatureAndAnalogAudioFeatureSupported As Boolean

    ''' <summary>
    ''' Version values compare with the relational operators. For example, a Version of 2.1 is
    ''' greater than 2.0.9, because each component is compared in turn rather than as text.
    ''' </summary>
    Private MinFwVerForStandAloneConfiguration As Version
    Private MinFwVerForWebPagesFeatureAndAnalogAudioFeature As Version


    'Module level variable stores the format of a response which must be converted to 
    'special characters.
    Private stringFormatRes As String
    ''' <summary>
    ''' The current project file and LastProjectFile (below) are separate strings, so a last-used
    ''' path can be kept apart from the one now open.
    ''' </summary>
    Private currentProjectFile As String


    Public GLTelvilorFilesFolder As String
    ''' <summary>
    ''' A single Private statement declares three String fields. All three share this access level,
    ''' and each starts as Nothing.
    ''' </summary>
    Private GLTelvilorConfPath As String, WebAccessFolderPath As String, TelvilorXMLFolder As String
    Public GLFolder As String
    Private LastProjectFile As String
    ''' <summary>
    ''' Two independent Booleans that start as False.
    ''' </summary>
    Private ReconnectFlag As Boolean
    Private FormatEnabelFlag As Boolean
    Public IsScriptSavingFlag As Boolean

    'Chunks listening variables
    Dim flag As Boolean
    ''' <summary>
    ''' At class level, Dim gives Private access, so these counters and indexes are as hidden as the
    ''' Private fields around them. The Integers all start at 0.
    ''' </summary>
    Dim recevedCounter As Integer
    Dim startIndex As Integer
    Dim endIndex As Integer
    ''' <summary>
    ''' A Byte array with no bounds, so it is Nothing until ReDim or an assignment gives it storage.
    ''' </summary>
    Private resArray() As Byte
    Dim arrayCounter As Integer
   
    ''' <summary>
    ''' Declared with Dim, so it is Private, and it starts as False.
    ''' </summary>
    Dim dataReciveFlag As Boolean
    ''' <summary>
    ''' Each _active field holds the currently selected object of one kind: project tree, master
    ''' controller, control module, keypad button, volume knob, group label LCD or trigger.
    ''' </summary>
    Private _activeProjectTree As ProjectTree
    Private _activeMasterController As MasterController
    Private _activeControlModule As ControlModule
    Private _activeKeypadButton As KeypadButton
    Private _activeVolumeKnob As VolumeKnob
    Private _activeGroupLabelLcd As GroupLabelLcd
    Private _activeTrigger As BasicTrigger
    Private _showNumbering As Boolean
    ''' <summary>
    ''' Three TabPage references whose suffixes match the designer tabs tabGeneralSettings,
    ''' tabFrontPanel and tabPortsManager. As separate fields, they can hold a page reference
    ''' independently of any control's page collection.
    ''' </summary>
    Private _utabGeneralSettings As TabPage
    Private _utabFrontPanel As TabPage
    Private _utabPortsManager As TabPage
  
    ''' <summary>
    ''' Copied actions are held in a List(Of BasicAction). It is Nothing until created, so the list
    ''' must exist before items are added to it.
    ''' </summary>
    Private CopiedActionList As List(Of BasicAction)
    ''' <summary>
    ''' Two ignore flags, this one and ignoreRefresh below, both starting as False.
    ''' </summary>
    Private ignoreAdioChange As Boolean
    Public isGeneralSettingsChanged As Boolean
    ''' <summary>
    ''' Has the same DeviceDetail type as currentDeviceDetail, but is Public, so it can be read from
    ''' outside the form.
    ''' </summary>
    Public generalSettingsDetails As GeneralComm.DeviceDetail
    Public ignoreRefresh As Boolean
    ''' <summary>
    ''' A mouse-down flag is kept together with the tree node under the press, so later mouse events
    ''' can refer back to that node.
    ''' </summary>
    Private isMouseDown As Boolean
    Private downNode As TreeNode
End Class
