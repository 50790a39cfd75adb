''' <summary>
''' Chooses the serial reply a monitor-events trigger waits for: a port of the master controller
''' and one of the serial reply commands of that port's driver. Callers set ActiveMasterController
''' (and PortAction to edit one); after OK, PortAction and Description hold the choice.
''' </summary>
Public Class MonitorEvents
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The field starts as a new PortAction, so Load can read its PortAddress and
    ''' DriversCommandName even when the caller sets none. OK writes into this same object, so a
    ''' PortAction passed in through the property is edited in place.
    ''' </summary>
    Private _portAction As New PortAction
    Public Property PortAction() As PortAction
        Get
            Return _portAction
        End Get
        Set(ByVal value As PortAction)
            _portAction = value
        End Set
    End Property

    Public Property ActiveMasterController() As MasterController = Nothing
    Public Property Description() As String = String.Empty

    Private WithEvents cmbPort As New ComboBox
    Private WithEvents cmbReply As New ComboBox
    Private WithEvents OK_Button As New Button
    Private Cancel_Button As New Button

    Public Sub New()
        Text = "Monitor Events"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(300, 112)
        cmbPort.DropDownStyle = ComboBoxStyle.DropDownList
        cmbPort.SetBounds(12, 12, 276, 21)
        cmbReply.DropDownStyle = ComboBoxStyle.DropDownList
        cmbReply.SetBounds(12, 42, 276, 21)
        OK_Button.SetBounds(132, 76, 75, 24)
        OK_Button.Text = "OK"
        Cancel_Button.SetBounds(213, 76, 75, 24)
        Cancel_Button.Text = "Cancel"
        Cancel_Button.DialogResult = DialogResult.Cancel
        Controls.AddRange(New Control() {cmbPort, cmbReply, OK_Button, Cancel_Button})
        AcceptButton = OK_Button
        CancelButton = Cancel_Button
    End Sub

    ''' <summary>
    ''' Load fills only the port list. The reply list is filled by cmbPort_SelectedIndexChanged,
    ''' which runs when this method sets cmbPort.SelectedIndex. With no master controller, both
    ''' lists stay empty and OK does nothing.
    ''' </summary>
    Private Sub MonitorEvents_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        cmbPort.Items.Clear()
        If ActiveMasterController Is Nothing Then Return
        For Each iGenPort As GeneralPort In ActiveMasterController.Ports
            ' Only RS-232, Ethernet and RS-485 ports are offered; other GeneralPort kinds are
            ' skipped.
            If TypeOf iGenPort Is Rs232Port Or TypeOf iGenPort Is EthernetPort Or TypeOf iGenPort Is Rs485Port Then
                cmbPort.Items.Add(iGenPort)
            End If
        Next
        Dim wanted As String = _portAction.DriversCommandName
        For i As Integer = 0 To cmbPort.Items.Count - 1
            ' There is no Exit For, so when several ports share the address the last one wins.
            ' Each selection refills cmbReply before the reply loop below reads it.
            If CType(cmbPort.Items(i), GeneralPort).PortAddress.Equals(_portAction.PortAddress) Then cmbPort.SelectedIndex = i
        Next
        ' A PortAction whose address matches no port (a new one, for example) falls back to the
        ' first port.
        If cmbPort.SelectedIndex = -1 AndAlso cmbPort.Items.Count > 0 Then cmbPort.SelectedIndex = 0
        For i As Integer = 0 To cmbReply.Items.Count - 1
            ' The reply is matched by its description only. When nothing matches, no reply is
            ' selected.
            If CType(cmbReply.Items(i), Command).Description = wanted Then cmbReply.SelectedIndex = i
        Next
    End Sub

    Private Sub cmbPort_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbPort.SelectedIndexChanged
        cmbReply.Items.Clear()
        Dim port As GeneralPort = CType(cmbPort.SelectedItem, GeneralPort)
        ' A port with no driver, or a driver with no revision, leaves the reply list empty.
        If port Is Nothing OrElse port.DriverTreeNode Is Nothing Then Return
        Dim revision As Revision = port.DriverTreeNode.GetRevision()
        If revision Is Nothing Then Return
        For Each cmd As Command In revision.GetSerialReplyCommands()
            cmbReply.Items.Add(cmd)
        Next
    End Sub

    Private Sub cmbReply_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbReply.SelectedIndexChanged
        OK_Button.Enabled = cmbReply.SelectedIndex <> -1
    End Sub

    ''' <summary>
    ''' A reply can only be listed for a port whose DriverTreeNode is set, so the
    ''' port.DriverTreeNode reads below always have a node.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        Dim port As GeneralPort = CType(cmbPort.SelectedItem, GeneralPort)
        Dim reply As Command = CType(cmbReply.SelectedItem, Command)
        If port Is Nothing OrElse reply Is Nothing Then Return
        ' A clone of the port's address is stored, not the port's own PortAddress object.
        _portAction.PortAddress = CType(port.PortAddress.Clone(), PortsInfo.PortAddress)
        _portAction.DriverManufacturer = port.DriverTreeNode.strVendor
        _portAction.DriverModel = port.DriverTreeNode.strDevice
        _portAction.DriverRevision = port.DriverTreeNode.strRevision
        _portAction.DriversCommandName = reply.Description
        _portAction.DriversCommandGroup = reply.CommandGroup
        _portAction.DriversCommandBytes = reply.Bytes
        ' This is the text shown for the choice: the port's ToString, then " - ", then the reply's
        ' description.
        Description = port.ToString() & " - " & reply.Description
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class
