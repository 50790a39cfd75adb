' Declares part of the main form: the fields behind its auto-save menu and timer, web settings and
' load-file menu items, a tooltip, and the wait and preparing panels. It also holds the current
' connection, the active master controller, a dock-layout callback and a double-click flag.
' Disposal releases the component container before the base form.
Imports System.Threading
Imports System.Windows.Forms.FlatStyle
Imports System.Drawing.Drawing2D
Imports System.Text
Imports System.Runtime.InteropServices
Imports KMain.KForms
Imports KMain.KControls
Imports KMain.Core
Imports KMain.Drivers
Imports KMain.Devices
Imports KMain.Serialization
Imports KMain.Connections
Imports KMain.Comm
Imports kUpload
Imports WeifenLuo.WinFormsUI.Docking 'DockPanel
Imports PdfSharp.Fonts
Imports PdfSharp
Imports System.Net.NetworkInformation


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainForm
    Inherits KFormBaseNoCorners

#Region "Variables"
    ''' <summary>
    ''' Components placed in this container are disposed together with the form in Dispose.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents AutoSaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OnToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OffToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread, so its handler may touch controls
    ''' directly.
    ''' </summary>
    Friend WithEvents AutoSaveTimer As System.Windows.Forms.Timer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents WebSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparatorLoadFileToDevice As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LoadFileToDeviceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlWaitReset As System.Windows.Forms.Panel
    Friend WithEvents lblWaitReset As System.Windows.Forms.Label
    Friend WithEvents pbWaitGif As System.Windows.Forms.PictureBox
    Friend WithEvents pnlPreparing As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label

    Private currentConnection As KComm.Connections.Connection
    Private _activeMasterController As MasterController


    ''' <summary>
    ''' The docking library calls this to turn each saved content string back into dock content when
    ''' a layout is loaded.
    ''' </summary>
    Private m_deserializeDockContent As DeserializeDockContent
    Private _isDblClick As Boolean

#End Region 'Variables

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally ensures the base form is disposed even if disposing the components throws.
        Try
            ' When disposing is False the call comes from finalization, so managed components are
            ' left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
