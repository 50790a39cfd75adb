''' <summary>
''' Shows a modal picker of device definition files from mainDirectory, keeping only those whose
''' slave type, protocol and Ethernet capability match the caller's filters. The chosen file's base
''' name is returned in selectedDevice. Callers set the public fields before showing the dialog,
''' because Load reads them once. Virtual devices go to a second list when virtual plus another
''' slave type are allowed. The two lists clear each other's selection, and Enter, Escape and
''' double-click close the dialog through the OK and Cancel handlers.
''' </summary>
Public Class NewProjectTreeItemDialog
    Public title As String = "Add Master Device"
    Public slaveTypes As New List(Of ControlDevice.DeviceSlaveType)
    Public protocol As ControlDevice.DeviceProtocol
    Public hasEthernet As Boolean = True

    Public mainDirectory As String

    Public selectedDevice As String

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = Keys.Return Then
            ' Enter is consumed even while OK is disabled, so it never reaches the focused
            ' control.
            If OK_Button.ButtonEnabled Then OK_Button_Click(Nothing, Nothing)
            Return True
        End If

        If keyData = Keys.Escape Then
            Cancel_Button_Click(Nothing, Nothing)
            Return True
        End If

        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub NewProjectTreeItemDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim device As ControlDevice
        Dim i As Integer
        Dim n As String

        ' With no slave types, Load stops here: the title is not applied and OK keeps its designer
        ' state.
        If slaveTypes.Count = 0 Then Return
        ' The virtual list is shown only when virtual devices are mixed with other types; with
        ' virtual alone, they are listed in lstItems, matching the test on each file below.
        If slaveTypes.Contains(ControlDevice.DeviceSlaveType.VirtualDevice) And slaveTypes.Count > 1 Then
            Me.LabelVirtual.Visible = True
            Me.ListBoxVirtual.Visible = True
        Else
            Me.LabelVirtual.Visible = False
            Me.ListBoxVirtual.Visible = False
            Me.Height = Me.Height - 50
        End If

        Me.Text = title
        Me.lstItems.Items.Clear()
        Dim files As List(Of String) = Globals.GetDevicesFileList(mainDirectory)

        For i = 0 To files.Count - 1
            n = CStr(files(i))
            Try
                device = New ControlDevice(n)
                ' Virtual devices placed in the second list skip the protocol and Ethernet
                ' filters.
                If device.SlaveType = ControlDevice.DeviceSlaveType.VirtualDevice AndAlso slaveTypes.Contains(device.SlaveType) AndAlso slaveTypes.Count > 1 Then
                    ' For example, "C:\dev\Relay.xml" gives start just past the last backslash and
                    ' ext at the last dot, yielding "Relay"; a name without a dot makes Substring
                    ' throw, which is reported below.
                    Dim start As Integer = n.LastIndexOf("\") + 1
                    Dim ext As Integer = n.LastIndexOf(".")
                    n = n.Substring(start, ext - start)
                    Me.ListBoxVirtual.Items.Add(n)
                Else
                    ' Protocol Unknown matches any protocol; devices with Ethernet are listed only
                    ' when hasEthernet is True, while devices without it pass that test.
                    If slaveTypes.Contains(device.SlaveType) And (protocol = ControlDevice.DeviceProtocol.Unknown Or protocol = device.Protocol) And (hasEthernet Or (Not device.HasEthernet)) Then
                        Dim ext As Integer
                        Dim start As Integer = n.LastIndexOf("\") + 1
                        ext = n.LastIndexOf(".")
                        n = n.Substring(start, ext - start)
                        Me.lstItems.Items.Add(n)
                    End If
                End If

            Catch ex As Exception
                ' A file that fails to load is reported, and the loop continues with the next
                ' file.
                KMain.ErrorDialog.ShowDialog(Me, "Open device xml failed - " & n & " " & ex.Message, True)

            End Try
        Next
        ' OK stays disabled until one of the lists has a selection.
        Me.OK_Button.ButtonEnabled = False
    End Sub

    Private Sub lstItems_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstItems.EnabledChanged
        If lstItems.Enabled Then
            lstItems.BackColor = Color.FromName("Window")
        Else
            lstItems.BackColor = Color.FromName("Control")
            ' The direct handler call re-evaluates OK after the selection is dropped;
            ' selectedDevice keeps its last value.
            lstItems.SelectedIndex = -1
            lstItems_SelectedIndexChanged(Nothing, Nothing)

        End If
    End Sub

    Private Sub lstItems_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstItems.MouseDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left AndAlso lstItems.SelectedIndex <> -1 Then
            ' Set here because the double-click closes the dialog at once.
            selectedDevice = lstItems.SelectedItem
            OK_Button_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub lstItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstItems.SelectedIndexChanged
        If lstItems.SelectedIndex = -1 Then
            ' OK is disabled only when neither list has a selection.
            If ListBoxVirtual.SelectedIndex = -1 Then OK_Button.ButtonEnabled = False
        Else
            OK_Button.ButtonEnabled = True
            selectedDevice = lstItems.SelectedItem
            ' Clearing the other list raises its handler with -1, which leaves OK enabled because
            ' this list still has a selection.
            ListBoxVirtual.SelectedIndex = -1
        End If
    End Sub

    Private Sub ListBoxVirtual_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListBoxVirtual.MouseDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left AndAlso ListBoxVirtual.SelectedIndex <> -1 Then
            selectedDevice = ListBoxVirtual.SelectedItem
            OK_Button_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub ListBoxVirtual_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBoxVirtual.SelectedIndexChanged
        If ListBoxVirtual.SelectedIndex = -1 Then
            If lstItems.SelectedIndex = -1 Then OK_Button.ButtonEnabled = False
        Else
            OK_Button.ButtonEnabled = True
            selectedDevice = ListBoxVirtual.SelectedItem
            ' Mirrors lstItems: only one list holds a selection at a time.
            lstItems.SelectedIndex = -1
        End If
    End Sub
End Class
