' Declares the designer half of a dockable editor window that derives from the WeifenLuo
' DockContent class. It holds the controls as WithEvents fields: LED and state combos, image
' lists, nested split containers, and a tab control with one page per kind of action. It also
' holds the editor's working state: the selected controller, module, trigger and action, plus
' preallocated action instances. The constructor builds the controls before anything else. The
' class exposes an actionChanged event for listeners.
Imports System.Drawing
Imports System.Windows.Forms
Imports KMain
Imports KMain.KControls
Imports DriverManager


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ActionEditor
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base Dispose still runs even if releasing the component
        ' container throws.
        Try
            ' Components are released only on an explicit Dispose call (disposing True), and only
            ' if a container was ever created for them.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Disposing the base class releases the window itself and its child controls.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, handler methods can bind to them through Handles
    ''' clauses, and reassigning a field moves those bindings to the new control.
    ''' </summary>
    Friend WithEvents cmbLedsState As KMain.KControls.KCombo
    Friend WithEvents ImageListPanel As System.Windows.Forms.ImageList
    Friend WithEvents ImageListStates As System.Windows.Forms.ImageList
    Friend WithEvents GuiLed1 As GuiLed
    Friend WithEvents GuiLed5 As GuiLed
    Friend WithEvents GuiLed4 As GuiLed
    Friend WithEvents GuiLed3 As GuiLed
    Friend WithEvents GuiLed2 As GuiLed
    Friend WithEvents ImageListLeds As System.Windows.Forms.ImageList
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents KButtonUpdate As KMain.KControls.KButton
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer4 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer5 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer6 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer7 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer8 As System.Windows.Forms.SplitContainer
    Friend WithEvents tabsAction As System.Windows.Forms.TabControl
    Friend WithEvents TabPageSerial As System.Windows.Forms.TabPage
    Friend WithEvents TabPageRelay As System.Windows.Forms.TabPage
    Friend WithEvents TabPageKeypad As System.Windows.Forms.TabPage
    Friend WithEvents TabPageSwitcher As System.Windows.Forms.TabPage
    Friend WithEvents TabPagePowerAmp As System.Windows.Forms.TabPage
    Friend WithEvents TabPageTimer As System.Windows.Forms.TabPage
    Friend WithEvents TabPageDelay As System.Windows.Forms.TabPage
    Friend WithEvents TabPageQuery As System.Windows.Forms.TabPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ListViewQueryTriggers As System.Windows.Forms.ListView
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cbQueryState As System.Windows.Forms.ComboBox
    Friend WithEvents SplitContainer9 As System.Windows.Forms.SplitContainer
    Friend WithEvents TabPageActionGroup As System.Windows.Forms.TabPage
    Friend WithEvents ComboBoxActionGroups As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TabPageSiteCtrlMsg As System.Windows.Forms.TabPage
    Friend WithEvents ComboBoxSiteCtrlQueries As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxSiteCtrlStatus As System.Windows.Forms.ComboBox
    Friend WithEvents TextBoxSiteCtrlMsg As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxSiteCtrlPort As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents BtnClearPort As System.Windows.Forms.Button
    Friend WithEvents BtnClearQuery As System.Windows.Forms.Button

    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents SplitContainer10 As SplitContainer
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents CheckBoxQueryUseParesedRes As CheckBox
    Friend WithEvents KComboLabel As KMain.KControls.KCombo
    Friend WithEvents txtChangeGroupLabel As System.Windows.Forms.Label

#Region " class members "


    ''' <summary>
    ''' Nothing here means no controller, module, trigger or action is selected yet, so any code
    ''' that reads these fields must allow for Nothing.
    ''' </summary>
    Private _activeMasterController As MasterController = Nothing
    Private _activeControlModule As ControlModule = Nothing
    Private _activeTrigger As BasicTrigger = Nothing
    Private _activeAction As BasicAction = Nothing

    ''' <summary>
    ''' Unlike the selection fields above, these three action objects are created with the form, so
    ''' they are never Nothing after construction unless they are reassigned.
    ''' </summary>
    Private _portAction As New PortAction()
    Private _keypadAction As New KeypadAction()
    Private _oldAction As New BasicAction()

    ''' <summary>
    ''' The toggle and state indexes both start at 1, not 0.
    ''' </summary>
    Private _activeToggle As Integer = 1
    Private _activeState As Integer = 1

    Private _driversTreeView As DriversTreeDlg

#End Region

#Region " class functions "

    ''' <summary>
    ''' InitializeComponent has to run first because it creates the controls that every other member
    ''' of the form reads through the fields above.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region

#Region " SerialPort control event handler "

    ''' <summary>
    ''' Listeners attach with AddHandler or Handles, and the ActionChangedEventHandler delegate
    ''' fixes the signature they must match.
    ''' </summary>
    Public Event actionChanged As ActionChangedEventHandler

#End Region
    ''' <summary>
    ''' This flag starts False and is kept per instance, so each open editor window has its own
    ''' value.
    ''' </summary>
    Private ignorePanels As Boolean = False

End Class
