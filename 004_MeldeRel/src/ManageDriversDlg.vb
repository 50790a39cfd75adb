' Partial form class holding the dialog's fields. Its buttons, list box and colour context menu
' cover tables, devices, revisions, vendors and commands. It also holds name-length limits, flags
' and buffers for collecting IR command data. The constructor builds the controls, and Dispose
' releases the designer's component container before the base form's resources.
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ManageDriversDlg
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing when no container-held components exist, and it is only
        ' disposed on an explicit Dispose call (disposing True), not during finalization.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in every case, so the form's own handles are released even when
        ' components is Nothing.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods declared with Handles attach to these controls' events.
    ''' </summary>
    Friend WithEvents btnNewTable As System.Windows.Forms.Button
    Friend WithEvents btnRenameTable As System.Windows.Forms.Button
    Friend WithEvents btnDeleteTable As System.Windows.Forms.Button
    Friend WithEvents lstTables As System.Windows.Forms.ListBox
    Friend WithEvents btnTabledetails As System.Windows.Forms.Button
    Friend WithEvents btnDuplicateDevice As System.Windows.Forms.Button
    Friend WithEvents btnDuplicateRevision As System.Windows.Forms.Button
    Friend WithEvents btnDuplicateVendor As System.Windows.Forms.Button
    Friend WithEvents btnDuplicateSerCommand As System.Windows.Forms.Button
    Friend WithEvents btnDuplicateIRCommand As System.Windows.Forms.Button
    Friend WithEvents btnDownSerCommand As System.Windows.Forms.Button
    Friend WithEvents btnUpSerCommand As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStripCommandsColors As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItemBlack As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemRed As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BlueToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GreenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Private Const MAX_VENDOR_NAME_LENGTH As Integer = 25
    Private Const MAX_DEVICE_NAME_LENGTH As Integer = 25
    Private Const MAX_REVISION_NAME_LENGTH As Integer = 15
    Private Const MAX_COMMAND_NAME_LENGTH As Integer = 40
    Private isUserInput As Boolean = True
    Private isUserSelection As Boolean = True
    Private isCommandDataDirty As Boolean = False
    Dim doSaveOnClose As Boolean = False
    Dim backupCommandData As String = ""
    Dim prevProtocolType As New GeneralComm.CommunicationMethods
    Dim prevProtocolTypeflag As Boolean = False
    Dim _deviceIRCommands As New List(Of IRCommandFromDevice)
    Dim _deviceBankIndex As Integer
#Region "IR collecting vars"
    ''' <summary>
    ''' A new DateTime equals DateTime.MinValue.
    ''' </summary>
    Dim TimeOut As DateTime = New DateTime
    Dim flag As Boolean = False
    Dim recevedCounter As Integer = 0
    Dim StringResult As String
    Dim CommandBytes() As Byte
    Dim bytesCounter As Integer
    ''' <summary>
    ''' An upper bound of -1 creates a zero-length array rather than Nothing, so temp.Length is 0.
    ''' </summary>
    Dim temp(-1) As Byte
#End Region

    ''' <summary>
    ''' InitializeComponent must run first so the WithEvents controls exist before any handler
    ''' touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
