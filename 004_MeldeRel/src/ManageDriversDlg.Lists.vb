' Drives the driver-management dialog: it fills the serial-setting combo boxes and drills down
' through vendor, device, revision and command lists that are kept in step with the Drivers
' singleton, and shows a serial or IR detail panel for the selected command. Each selection
' handler pushes the current selection back into the data through an Update call, then rebuilds
' the child list, so a vendor change cascades to devices, revisions and commands. The
' isUserSelection flag is shared by all handlers and is lowered around each nested refresh.
' Changes are written to the default drivers file on Apply or when closing after OK; any other
' close calls Drivers.LoadDefault instead of saving.
Partial Public Class ManageDriversDlg
    Inherits System.Windows.Forms.Form

#Region "form Events"

    ''' <summary>
    ''' Picks the detail layout from whichever command list has a selection, checking the serial
    ''' list first. A serial command gets editable data and a byte count, an IR command gets
    ''' read-only data and the IR panel, and with neither selected the whole command group is
    ''' hidden.
    ''' </summary>
    Private Sub RefreshCommandPanel()
        If (lstSerialCommands.SelectedIndex <> -1) Then
            Me.grpCommand.Visible = True
            txtCommandData.ReadOnly = False
            pnlSerialCommand.Visible = True
            pnlIRCommand.Visible = False
            lblCommandType.Text = "Serial"
            lblCommandBytesCount.Visible = True
            lblCommandBytesCountLabel.Visible = True
            ProcessCommandData()
        ElseIf lstIRCommands.SelectedIndex <> -1 Then
            Me.grpCommand.Visible = True
            txtCommandData.ReadOnly = True
            Me.grpIRCommands.Visible = True
            Me.grpCommand.Visible = True
            pnlIRCommand.Visible = True
            pnlSerialCommand.Visible = False
            lblCommandType.Text = "IR"
            lblCommandBytesCount.Visible = False
            lblCommandBytesCountLabel.Visible = False

            ' Both command kinds run ProcessCommandData only after their panel is set up; the
            ' empty case skips it because no command is shown.
            ProcessCommandData()
        Else
            Me.grpCommand.Visible = False
            txtCommandData.ReadOnly = True
            lblCommandType.Text = [String].Empty
            pnlSerialCommand.Visible = False
            pnlIRCommand.Visible = False
            lblCommandBytesCount.Visible = False
            lblCommandBytesCountLabel.Visible = False
        End If

    End Sub

    Private Sub ManageDriversDlg_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Fill serial Baud Rates combobox
        cmbSerialBaudRate.Items.Clear()
        Dim baudRate As SerialBaudRates
        For Each baudRate In [Enum].GetValues(GetType(SerialBaudRates))

            ' Baud rates and stop bits are stored as their integer values, while parities below
            ' are stored as the enum values themselves and so show as their names.
            cmbSerialBaudRate.Items.Add(CInt(baudRate))
        Next

        ' Fill serial Data-Bits combobox
        cmbSerialDataBits.Items.Clear()
        Dim dataBits As SerialDataBits
        For Each dataBits In [Enum].GetValues(GetType(SerialDataBits))

            ' Nine data bits is the one enum value kept out of the choices.
            If dataBits <> SerialDataBits.DataBits_9 Then
                cmbSerialDataBits.Items.Add(CInt(dataBits))
            End If
        Next

        ' Fill serial Parity bits combobox
        cmbSerialParity.Items.Clear()
        Dim parity As SerialParities
        For Each parity In [Enum].GetValues(GetType(SerialParities))

            cmbSerialParity.Items.Add(parity)
        Next

        ' Fill serial Stop-Bits combobox
        cmbSerialStopBits.Items.Clear()
        Dim stopBits As SerialStopBits
        For Each stopBits In [Enum].GetValues(GetType(SerialStopBits))

            cmbSerialStopBits.Items.Add(CInt(stopBits))
        Next

        ' These calls run in order: vendors first, so that the command refresh below sees the
        ' cascaded selection.
        chkReadIRFromDevice.Checked = False

        RefreshCommandPanel()
        RefreshVendors()
        ' When RefreshVendors left a vendor selected, the selection is moved to the first vendor.
        If (lstVendors.SelectedIndex <> -1) Then
            lstVendors.SelectedIndex = 0
        End If

        RefreshCommands()
        lblIrRederStatus.Text = "Disconnected"
        ' The status label and Button1 share the same light gray, used together for the
        ' disconnected state; both IR buttons stay disabled until a capture device is connected.
        lblIrRederStatus.BackColor = Color.FromArgb(CInt(CByte(233)), CInt(CByte(233)), CInt(CByte(233)))
        Button1.BackColor = Color.FromArgb(CInt(CByte(233)), CInt(CByte(233)), CInt(CByte(233)))
        Button1.Text = "Connect To IR Capture Device"
        btnReadIr.Enabled = False
        btnIrOut.Enabled = False

        ' Reset here so a dialog closed any way other than OK falls through to LoadDefault in
        ' FormClosing.
        doSaveOnClose = False

        ' With no vendors there is nothing to edit, so every command-related group is hidden.
        If lstVendors.Items.Count = 0 Then
            grpIRCommands.Visible = False
            grpCommand.Visible = False
            pnlIRCommand.Visible = False

            grpCommandGroup.Visible = False
            grpPowerCommands.Visible = False
            grpQuery.Visible = False


        Else
            grpIRCommands.Visible = True
            grpCommand.Visible = True
            pnlIRCommand.Visible = True

            If Globals.ENABLED_ADVANCED_FEATURES Then
                grpCommandGroup.Visible = True
                grpPowerCommands.Visible = True
                grpQuery.Visible = True
            End If

        End If

        If Globals.ENABLED_ADVANCED_FEATURES Then

            If lstVendors.Items.Count > 0 Then
                Dim Group As String

                cmbxGroupName.Items.Clear()

                ' GroupList is created on first use with "Power" as its only entry, and the combo
                ' box is then rebuilt from it.
                If Drivers.GetInstance().GroupList Is Nothing Then
                    Drivers.GetInstance().GroupList = New List(Of String)()
                    cmbxGroupName.Items.Add("Power")
                    Drivers.GetInstance().GroupList.Add("Power")
                End If

                cmbxGroupName.Items.Clear()
                For Each Group In Drivers.GetInstance().GroupList
                    cmbxGroupName.Items.Add(Group)
                Next
                ' A list that already existed without "Power" gets it added to both the combo box
                ' and GroupList, so the power group is present whenever advanced features are on.
                If Drivers.GetInstance().GroupList.IndexOf(CStr("Power")) = -1 Then
                    cmbxGroupName.Items.Add("Power")
                    Drivers.GetInstance().GroupList.Add("Power")
                End If
            End If

        End If

        ' Covers the case with vendors present, where the branch above leaves these groups
        ' untouched.
        If Not Globals.ENABLED_ADVANCED_FEATURES Then
            grpPowerCommands.Visible = False
            grpCommandGroup.Visible = False
            grpQuery.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Adds the Power and Lamp Hour queries to both the revision and the list box, as the same
    ''' instances, but only when no list item's text matches the name exactly. The check looks only
    ''' at lstQueries, so the revision's own Queries collection is not searched for duplicates.
    ''' </summary>
    Private Sub AddDefaultQuerysToLstQuerys(ByVal currentRevision As Revision)
        Dim PowerQuery As New Query("Power", QueryType.POWER)
        Dim LampHourQuery As New Query("Lamp Hour", QueryType.LAMP_HOUR)

        If lstQueries.FindStringExact("Power") = -1 Then
            currentRevision.Queries.Add(PowerQuery)
            lstQueries.Items.Add(PowerQuery)
        End If
        If lstQueries.FindStringExact("Lamp Hour") = -1 Then
            currentRevision.Queries.Add(LampHourQuery)
            lstQueries.Items.Add(LampHourQuery)
        End If

    End Sub

    ''' <summary>
    ''' A saved communication method is put back first, whether or not the driver data is saved.
    ''' </summary>
    Private Sub ManageDriversDlg_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If prevProtocolTypeflag Then
            CommSocket.GetInstance().connection._CommunicationMethod = prevProtocolType
        End If
        ' doSaveOnClose is true only when OK started the close; Cancel, the window's close box and
        ' any other close path call Drivers.LoadDefault instead of saving.
        If doSaveOnClose Then
            Drivers.Save(My.Forms.frmMain.defaultDriversFileName)
        Else
            Drivers.LoadDefault()
        End If

    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' Must be set before Close, because FormClosing reads it while handling this same call.
        doSaveOnClose = True

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves immediately without closing; a later Cancel does not undo what was already written, it
    ''' only skips the save on close.
    ''' </summary>
    Private Sub Apply_Button_Click(sender As Object, e As EventArgs) Handles btnApply.Click
        Drivers.Save(My.Forms.frmMain.defaultDriversFileName)
    End Sub


    ''' <summary>
    ''' UpdateVendor records the new selection before the device list is rebuilt from it.
    ''' </summary>
    Private Sub lstVendors_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstVendors.SelectedIndexChanged
        UpdateVendor()

        ' isUserSelection is lowered only while the child list is refreshed, so nested
        ' SelectedIndexChanged events raised by that refresh see it as False; a flag that was
        ' already False stays False.
        If isUserSelection Then
            isUserSelection = False
            RefreshDevices()
            isUserSelection = True
        Else
            RefreshDevices()
        End If

        If lstVendors.SelectedIndex = -1 Then
            btnEditVendor.Enabled = False
            btnDeleteVendor.Enabled = False
        Else
            btnEditVendor.Enabled = True
            btnDeleteVendor.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Same pattern as the vendor handler, one level down: the revision list is rebuilt from the
    ''' newly selected device.
    ''' </summary>
    Private Sub lstDevices_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstDevices.SelectedIndexChanged
        UpdateDevice()

        If isUserSelection Then
            isUserSelection = False
            RefreshRevisions(True)
            isUserSelection = True
        Else
            RefreshRevisions(True)
        End If

        If lstDevices.SelectedIndex = -1 Then
            btnEditDevice.Enabled = False
            btnDeleteDevice.Enabled = False
        Else
            btnEditDevice.Enabled = True
            btnDeleteDevice.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Same pattern again: the command lists are rebuilt from the newly selected revision.
    ''' </summary>
    Private Sub lstRevisions_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstRevisions.SelectedIndexChanged
        UpdateRevision()

        If isUserSelection Then
            isUserSelection = False
            RefreshCommands(True)
            isUserSelection = True
        Else
            RefreshCommands(True)
        End If

        If lstRevisions.SelectedIndex = -1 Then
            btnEditRevision.Enabled = False
            btnDeleteRevision.Enabled = False
        Else
            btnEditRevision.Enabled = True
            btnDeleteRevision.Enabled = True
        End If
    End Sub

    Private Sub lstSerialCommands_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstSerialCommands.SelectedIndexChanged
        Dim flag As Boolean
        Dim s As String
        ' Only one command list may hold a selection; clearing the IR list here raises its handler
        ' with index -1, which does not touch this list.
        If lstSerialCommands.SelectedIndex <> -1 Then
            lstIRCommands.SelectedIndex = -1
        End If

        UpdateCommand()
        ' The power-commands context menu acts on whatever command is stored in its Tag, including
        ' Nothing when the selection is cleared.
        ContextMenuPowerCommands.Tag = lstSerialCommands.SelectedItem
        flag = False
        Dim tempCommand As Command = CType(lstSerialCommands.SelectedItem, Command)


        ' A command whose group name is missing from the combo box, for example one read from a
        ' file, has that group added so it can be shown and chosen.
        If (Not tempCommand Is Nothing) AndAlso tempCommand.CommandGroup <> "" Then

            For Each s In cmbxGroupName.Items
                If s.Equals(DirectCast(lstSerialCommands.SelectedItem, Command).CommandGroup) Then


                    flag = True
                End If
            Next

            If flag = False Then
                cmbxGroupName.Items.Add(DirectCast(lstSerialCommands.SelectedItem, Command).CommandGroup)
            End If

        End If


        ' The same lowering of isUserSelection is used around RefreshCommandData as around the
        ' list refreshes.
        If isUserSelection Then
            isUserSelection = False
            RefreshCommandData()
            isUserSelection = True
        Else
            RefreshCommandData()
        End If

        ' --- Enable/disabled of various buttons---

        If lstSerialCommands.SelectedIndex = -1 Then
            btnRenameSerialCommand.Enabled = False
            btnDeleteSerialCommand.Enabled = False
            btnDuplicateSerCommand.Enabled = False
        Else
            btnRenameSerialCommand.Enabled = True
            btnDeleteSerialCommand.Enabled = True
            btnDuplicateSerCommand.Enabled = True
        End If

        ' Up is enabled only when the selection is not the first item. Down is enabled while an item
        ' is selected and its index is below Count - 1; with 3 items, index 2 disables it and index 1 enables it.
        If lstSerialCommands.SelectedIndex > 0 Then
            btnUpSerCommand.Enabled = True
        Else
            btnUpSerCommand.Enabled = False
        End If

        If lstSerialCommands.SelectedIndex <> -1 AndAlso lstSerialCommands.SelectedIndex < (lstSerialCommands.Items.Count - 1) Then
            btnDownSerCommand.Enabled = True
        Else
            btnDownSerCommand.Enabled = False
        End If

        ' Runs last so the panel matches the final selection of both lists.
        RefreshCommandPanel()
    End Sub

    Private Sub lstIRCommands_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstIRCommands.SelectedIndexChanged
        If lstIRCommands.SelectedIndex <> -1 Then

            ' Mirror of the serial handler: selecting an IR command clears the serial selection.
            lstSerialCommands.SelectedIndex = -1
        End If
        UpdateCommand()
        ' As with serial commands, the context menu's Tag follows the IR selection.
        ContextMenuPowerCommands.Tag = lstIRCommands.SelectedItem
        If isUserSelection Then
            isUserSelection = False
            RefreshCommandData()
            isUserSelection = True
        Else
            RefreshCommandData()
        End If

        ' --- Enable/disabled of various buttons---

        If lstIRCommands.SelectedIndex = -1 Then
            btnRenameIRCommand.Enabled = False
            btnDeleteIRCommand.Enabled = False

        Else
            btnRenameIRCommand.Enabled = True
            btnDeleteIRCommand.Enabled = True
        End If
        ' Button1 is enabled in every branch except when command data is present and the button is
        ' not in its Disconnect state; in that case its current Enabled value is kept.
        If txtCommandData.Text = "" Then
            If Not Button1.Text.Contains("Disconnect") Then

                Button1.Enabled = True
            Else

                Button1.Enabled = True
            End If
        ElseIf Not Button1.Text.Contains("Disconnect") Then


        Else

            Button1.Enabled = True
        End If
        ' Runs last so the panel matches the final selection of both lists.
        RefreshCommandPanel()
    End Sub

#End Region
#Region "List Refresh Methods"

    ''' <summary>
    ''' The parameterless overload always cascades down to devices, revisions and commands.
    ''' </summary>
    Private Sub RefreshVendors()
        RefreshVendors(True)
    End Sub
    Private Sub RefreshVendors(ByVal isCascading As Boolean)
        ' The selection is taken before the list is cleared, because clearing loses it.
        Dim selectedVendor As Vendor = DirectCast(lstVendors.SelectedItem, Vendor)

        lstVendors.Items.Clear()
        For Each vendorItem As Vendor In Drivers.GetInstance().GetVendors()

            lstVendors.Items.Add(vendorItem)
        Next

        ' try to select the previously selected attr
        Dim selectedIndex As Integer = -1

        ' Restores the earlier selection by Equals. For example, if the selected vendor was at
        ' index 2 and the refreshed list now holds it at index 1, index 1 is selected; if it is
        ' gone, the first vendor is chosen.
        For i As Integer = 0 To lstVendors.Items.Count - 1

            If lstVendors.Items(i).Equals(selectedVendor) Then

                selectedIndex = i
                Exit For
            End If
        Next
        ' An empty list leaves SelectedIndex at -1, which disables the vendor buttons below and
        ' gives the child refresh no vendor.
        If selectedIndex = -1 Then

            If lstVendors.Items.Count > 0 Then


                lstVendors.SelectedIndex = 0
            End If
        Else

            lstVendors.SelectedIndex = selectedIndex
        End If

        If lstVendors.Items.Count = 0 Then

            btnEditVendor.Enabled = False
            btnDeleteVendor.Enabled = False
            btnDuplicateVendor.Enabled = False
        Else

            btnEditVendor.Enabled = True
            btnDeleteVendor.Enabled = True
            btnDuplicateVendor.Enabled = True
        End If

        ' Cascading pushes the restored selection into the data and rebuilds the device list under
        ' it.
        If isCascading Then

            UpdateVendor()
            RefreshDevices()
        End If

        ' An empty vendor list highlights the Import and New Vendor buttons in green and starts
        ' the blink timer; once vendors exist, the timer is stopped and both buttons return to the
        ' system Control color.
        If lstVendors.Items.Count = 0 Then      'is empty
            btnImportFile.BackColor = System.Drawing.Color.LightGreen
            btnNewVendor.BackColor = System.Drawing.Color.LightGreen

            tmrBlinkingButtons.Enabled = True

        Else   'is full

            tmrBlinkingButtons.Enabled = False
            btnImportFile.BackColor = System.Drawing.Color.FromName("Control")
            btnNewVendor.BackColor = System.Drawing.Color.FromName("Control")

        End If
    End Sub

    ''' <summary>
    ''' The parameterless overload always cascades.
    ''' </summary>
    Private Sub RefreshDevices()
        RefreshDevices(True)
    End Sub
    ''' <summary>
    ''' Follows the same capture, rebuild and reselect steps as RefreshVendors, reading devices from
    ''' the selected vendor.
    ''' </summary>
    Private Sub RefreshDevices(ByVal isCascading As Boolean)
        Dim currentVendor As Vendor = DirectCast(lstVendors.SelectedItem, Vendor)
        Dim selectedDevice As Device = DirectCast(lstDevices.SelectedItem, Device)
        lstDevices.Items.Clear()

        If currentVendor IsNot Nothing Then
            For Each deviceItem As Device In currentVendor.GetDevices()
                lstDevices.Items.Add(deviceItem)
            Next

            ' A device can only be created under a selected vendor.
            btnNewDevice.Enabled = True
        Else

            btnNewDevice.Enabled = False
        End If

        ' try to select the previously selected attr
        Dim selectedIndex As Integer = -1

        For i As Integer = 0 To lstDevices.Items.Count - 1

            If lstDevices.Items(i).Equals(selectedDevice) Then

                selectedIndex = i
                Exit For
            End If
        Next

        ' Falls back to the first device when the earlier one is not in the new list, and leaves
        ' no selection when the list is empty.
        If selectedIndex = -1 Then

            If lstDevices.Items.Count > 0 Then


                lstDevices.SelectedIndex = 0
            End If
        Else

            lstDevices.SelectedIndex = selectedIndex
        End If

        If lstDevices.Items.Count = 0 Then

            btnEditDevice.Enabled = False
            btnDeleteDevice.Enabled = False
            btnDuplicateDevice.Enabled = False
        Else

            btnEditDevice.Enabled = True
            btnDeleteDevice.Enabled = True
            btnDuplicateDevice.Enabled = True
        End If

        ' Cascading records the device selection and rebuilds the revisions, which in turn rebuild
        ' the commands.
        If isCascading Then

            UpdateDevice()
            RefreshRevisions(True)
        End If
    End Sub

    ''' <summary>
    ''' Follows the same capture, rebuild and reselect steps, reading revisions from the selected
    ''' device; there is no parameterless overload, so callers always choose whether to cascade.
    ''' </summary>
    Private Sub RefreshRevisions(ByVal isCascading As Boolean)
        Dim currentDevice As Device = DirectCast(lstDevices.SelectedItem, Device)
        Dim selectedRevision As Revision = DirectCast(lstRevisions.SelectedItem, Revision)
        lstRevisions.Items.Clear()

        If currentDevice IsNot Nothing Then
            For Each revisionItem As Revision In currentDevice.GetRevisions()
                lstRevisions.Items.Add(revisionItem)
            Next

            ' A revision can only be created under a selected device.
            btnNewRevision.Enabled = True
        Else

            btnNewRevision.Enabled = False
        End If

        ' try to select the previously selected attr
        Dim selectedIndex As Integer = -1

        For i As Integer = 0 To lstRevisions.Items.Count - 1

            If lstRevisions.Items(i).Equals(selectedRevision) Then

                selectedIndex = i
                Exit For
            End If
        Next

        If selectedIndex = -1 Then

            If lstRevisions.Items.Count > 0 Then


                lstRevisions.SelectedIndex = 0
            End If
        Else

            lstRevisions.SelectedIndex = selectedIndex
        End If

        If lstRevisions.Items.Count = 0 Then

            btnEditRevision.Enabled = False
            btnDeleteRevision.Enabled = False
            btnDuplicateRevision.Enabled = False
            ' Export is tied to revisions: it is enabled only while at least one revision is
            ' listed.
            btnExportFile.Enabled = False
        Else

            btnEditRevision.Enabled = True
            btnDeleteRevision.Enabled = True
            btnDuplicateRevision.Enabled = True
            btnExportFile.Enabled = True
        End If

        ' Cascading records the revision selection and rebuilds both command lists.
        If isCascading Then

            UpdateRevision()
            RefreshCommands(True)
        End If
    End Sub


    ''' <summary>
    ''' Callers without an argument always get a cascading command refresh.
    ''' </summary>
    Private Sub RefreshCommands()
        RefreshCommands(True)
    End Sub
#End Region


End Class
