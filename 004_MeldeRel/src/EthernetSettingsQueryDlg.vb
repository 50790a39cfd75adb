' Edits one Ethernet port's protocol, address and port number in a modal dialog. The caller passes
' the port to SetPort before showing the dialog. Load copies that port's properties into the
' controls. OK writes the control values back into the port's Properties and closes, and the
' caller reads the port back with GetPort. Cancel closes without writing anything.
Imports KMain.KControls
Imports ipTextbox
Imports DriverManager

Public Class EthernetSettingsQueryDlg : Inherits KMain.KDialog
    Dim _currentPort As EthernetPort

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Combo index is one above the enum value, so "Undefined" (item 0) maps to -1, "TCP" to 0
        ' and "UDP" to 1.
        _currentPort.Properties.Protocol = CType(cmbProtocol.SelectedIndex - 1, EthernetProtocol)
        _currentPort.Properties.IpAddress = New IPAddress(iptxtAddress.IPaddress)
        _currentPort.Properties.PortNumber = CUInt(nudPort.Value)

        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>
    ''' Must be called before the dialog loads, since Load reads _currentPort without a null check.
    ''' </summary>
    Public Sub SetPort(ByVal pm As EthernetPort)
        _currentPort = pm
    End Sub
    Public Function GetPort() As EthernetPort
        Return _currentPort
    End Function

    Private Sub EthernetSettingsQueryDlg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Adds one to invert the OK handler's mapping, so protocol value 1 selects combo item 2.
        cmbProtocol.SelectedIndex = CInt(_currentPort.Properties.Protocol) + 1
        Me.Text = "Ethernet Settings: " + _currentPort.Description
        iptxtAddress.IPaddress = _currentPort.Properties.IpAddress.ToString
        nudPort.Value = New Decimal(_currentPort.Properties.PortNumber)
    End Sub
End Class
