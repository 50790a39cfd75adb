' Handles the command-editing and IR-capture side of the driver management dialog: renaming
' vendors, devices, revisions and commands; creating, duplicating, reordering and deleting
' commands; writing serial settings into the selected Revision; and validating and reformatting
' the command data box. Most handlers read the selected list item, return quietly when nothing is
' selected, change the model object and then call a Refresh method to rebuild the lists.
' ProcessCommandData parses and tints typed command data, and FormatCommandData rewrites it in
' hex, decimal or mixed form. IR capture runs over CommSocket's serial port: btnReadIr_Click sends
' the request and pumps messages while tmrReciveIrdata accumulates the reply. The two coordinate
' through the shared fields flag, StringResult, temp, bytesCounter, CommandBytes and TimeOut, and
' Button1_Click toggles the connection and also acts as the disconnect path on timeout or error.
Imports System.Text


''' <summary>
''' Dialog for managing drivers' data
''' </summary>
''' <remarks></remarks>
Partial Class ManageDriversDlg
    Inherits System.Windows.Forms.Form

#Region "IR Commands From Device"

#End Region

    ''' <summary>
    ''' Process command data from User input
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ProcessCommandData()
        Dim data() As Byte = Nothing
        Dim val As String
        Dim formatOK As Boolean = False
        Dim bgColor As Color

        val = txtCommandData.Text
        Dim currentCommand As Command = Nothing
        ' The serial list's selection takes precedence; the IR list is consulted only when no
        ' serial command is selected, and with neither selected nothing changes.
        If (lstSerialCommands.SelectedIndex <> -1) Then
            currentCommand = CType(lstSerialCommands.SelectedItem, Command)
        ElseIf (lstIRCommands.SelectedIndex <> -1) Then
            currentCommand = CType(lstIRCommands.SelectedItem, Command)
        End If

        If (currentCommand Is Nothing) Then
            Return
        End If

        ' IR command data is not parsed here. The box is tinted grey when the command is empty and
        ' green otherwise, then reformatted; FormatCommandData forces hex while an IR command is
        ' selected.
        If (currentCommand.GetIR() = True) Then
            If currentCommand.IsEmpty() = True Then
                ClearCommandData()
                txtCommandData.BackColor = Color.LightGray
            Else
                txtCommandData.BackColor = Color.LightGreen
            End If

            FormatCommandData()
            Return
        End If

        ' For serial commands the text is converted to bytes, and a Nothing result means the text
        ' could not be parsed.
        data = CommandDataToBytes(val)

        If (Not data Is Nothing) Then
            ' Payloads above 400 bytes are rejected: the count label shows ">400" and data is
            ' cleared so the box is tinted coral below. For example, 401 bytes gives ">400" and
            ' LightCoral, while exactly 400 bytes shows "400" and LightGreen.
            If (data.Length > 400) Then
                Me.lblCommandBytesCount.Text = ">" & 400
                data = Nothing
            Else
                Me.lblCommandBytesCount.Text = data.Length
            End If
        Else
            lblCommandBytesCount.Text = "N/A"
        End If

        Me.FormatCommandData()

        ' Empty text is accepted and replaces the "N/A" set above with "-", restoring the default
        ' Window color. Otherwise the tint shows whether both parsing and the size limit
        ' succeeded.
        If (String.IsNullOrEmpty(val)) Then
            formatOK = True
            txtCommandData.BackColor = Color.FromName("Window")
            Me.lblCommandBytesCount.Text = "-"
        ElseIf (data Is Nothing) Then
            formatOK = False
            txtCommandData.BackColor = Color.LightCoral
        Else
            formatOK = True
            txtCommandData.BackColor = Color.LightGreen
        End If
    End Sub

    ''' <summary>
    ''' Handles changes in command data format display
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub rbnFormat_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnFormatString.CheckedChanged, rbnFormatHex.CheckedChanged, rbnFormatDecimal.CheckedChanged
        ' CheckedChanged fires for the button being unchecked as well as the one being checked, so
        ' FormatCommandData can run twice per click, with the second pass re-parsing the text
        ' written by the first.
        FormatCommandData()
    End Sub

    ''' <summary>
    ''' Displays command data according to selected format
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FormatCommandData()
        Dim val As String
        Dim data() As Byte = Nothing
        Dim format As String

        ' A selected IR command forces hex output whatever radio button is checked; with no radio
        ' button checked nothing is reformatted.
        If rbnFormatHex.Checked Or Not lstIRCommands.SelectedIndex = -1 Then
            format = "HEX"
        ElseIf rbnFormatDecimal.Checked Then
            format = "DECIMAL"
        ElseIf rbnFormatString.Checked Then
            format = "STRING"
        Else
            Return
        End If

        val = txtCommandData.Text

        ' Empty text is left untouched.
        If (val = "") Then
        Else
            'Always parse data in "mix" mode, but keep track from which source,
            'then we know which representation mode to use for output
            data = Drivers.GetInstance().MixList2Bytes(val, False)

            ' Text that cannot be parsed is left as typed, so the user can keep editing it.
            If (data Is Nothing) Then Return

            ' isUserInput is cleared while the box is rewritten and set back afterwards, so code
            ' reacting to the resulting text change can tell the change was not typed by the user.
            isUserInput = False

            If (format = "HEX") Then
                txtCommandData.Text = BytesVectorToHex(data)
            ElseIf (format = "DECIMAL") Then
                txtCommandData.Text = BytesVectorToDecimal(data)
            ElseIf (format = "STRING") Then
                ' The STRING choice is rendered through BytesVectorToMix, the same mixed form that
                ' MixList2Bytes parses above.
                txtCommandData.Text = BytesVectorToMix(data)
            End If

            isUserInput = True
        End If
    End Sub

    ''' <summary>
    ''' Edits selected vendor
    ''' </summary>
    Private Sub btnEditVendor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditVendor.Click
        Dim vendor As Vendor = CType(lstVendors.SelectedItem, Vendor)
        Dim val As String

        If vendor Is Nothing Then Return

        val = vendor.GetName()

        ' ReadString is seeded with the current name, capped at 25 characters, and writes the
        ' entered text back into val; only a True result leads to any change.
        If ReadString("Rename Vendor", "Enter vendor name:", val, 25, True, val) Then
            'Vendor name changed
            If Not vendor.GetName().ToString().ToUpper.Equals(val.ToUpper) Then
                ' The duplicate check runs only when the name changes by more than letter case,
                ' because FindStringExact matches case-insensitively and would otherwise find this
                ' vendor's own entry. Renaming "abc" to "ABC" skips the check, while renaming to
                ' an existing "xyz" is refused.
                If Me.lstVendors.FindStringExact(val) <> -1 Then
                    MsgBox("Vendor already exists!", MsgBoxStyle.Critical)
                    Return
                End If
            End If

            'Update vendor and refresh devices
            vendor.SetName(val)
            RefreshVendors(False)
        End If
    End Sub

    ''' <summary>
    ''' Edits selected device
    ''' </summary>
    Private Sub btnEditDevice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditDevice.Click
        Dim device As Device = CType(lstDevices.SelectedItem, Device)
        Dim val As String

        If device Is Nothing Then Return

        val = device.GetName()

        If (ReadString("Rename Device", "Enter device name:", val, 25, True, val)) Then
            'Device name changed
            If (Not device.GetName().ToString().ToUpper.Equals(val.ToUpper)) Then
                ' Same case-insensitive duplicate rule as the vendor rename, applied to
                ' lstDevices.
                If (Me.lstDevices.FindStringExact(val) <> -1) Then
                    MsgBox("Device already exists!", MsgBoxStyle.Critical)
                    Return
                End If
            End If

            'Update device and refresh devices
            device.SetName(val)
            RefreshDevices(False)
        End If
    End Sub

    ''' <summary>
    ''' Edits selected revision
    ''' </summary>
    Private Sub btnEditRevision_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditRevision.Click
        Dim revision As Revision = CType(lstRevisions.SelectedItem, Revision)
        Dim val As String

        If revision Is Nothing Then Return

        val = revision.GetName()

        ' Revision names are capped by MAX_REVISION_NAME_LENGTH instead of the literal 25 used for
        ' vendors and devices.
        If (ReadString("Rename Revision", "Enter revision name:", val, MAX_REVISION_NAME_LENGTH, True, val)) Then
            'Revision name changed
            If (Not revision.GetName().ToString().ToUpper.Equals(val.ToUpper)) Then
                ' Same case-insensitive duplicate rule as the vendor rename, applied to
                ' lstRevisions.
                If (Me.lstRevisions.FindStringExact(val) <> -1) Then
                    MsgBox("Revision already exists!", MsgBoxStyle.Critical)
                    Return
                End If
            End If

            'Update revision and refresh revisions
            revision.SetName(val)
            RefreshRevisions(False)
        End If
    End Sub

    ''' <summary>
    ''' Show "command format" help message
    ''' </summary>
    Public Sub ShowCommandFormatHelp()
        ' Builds the help text line by line. The method is Public, so the same message can be
        ' shown from outside this dialog as well as from the help button.
        Dim msg As New StringBuilder()

        msg.AppendLine("Type in byte values, separated by commas.")
        msg.AppendLine("")
        msg.AppendLine("Legal byte values:")
        msg.AppendLine("- 0...255 (decimal)")
        msg.AppendLine("- 0x00...0xFF (hexadecimal)")
        msg.AppendLine("- Character string enclosed by quotation marks")
        msg.AppendLine("")
        msg.AppendLine("e.g.")
        msg.AppendLine("10, 0x1B, 240, 0")
        msg.AppendLine("""RCV OK"", 0x0D, 0x0A")

        'Display message
        MsgBox(msg.ToString(), MsgBoxStyle.Information, "Command Format Help")
    End Sub

    ''' <summary>
    ''' Show "command help" message
    ''' </summary>
    Private Sub btnHelpCommandFormat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelpCommandFormat.Click
        ShowCommandFormatHelp()
    End Sub

    ''' <summary>
    ''' Handles change in revision date
    ''' </summary>
    Private Sub dtpRevisionDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpRevisionDate.ValueChanged

        Dim revision As Revision = CType(lstRevisions.SelectedItem, Revision)

        If (revision Is Nothing) Then
            Return
        End If

        ' The picked date is written straight into the selected revision and the revisions list is
        ' refreshed; with no revision selected the change is ignored.
        revision.CreationDate = dtpRevisionDate.Value

        RefreshRevisions(False)
    End Sub


    ''' <summary>
    ''' Find matching IRCommandFromDevice in IR commands list
    ''' </summary>
    ''' <param name="buttonIndex"></param>
    ''' <param name="macroIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetIRCommand(ByVal buttonIndex As Integer, ByVal macroIndex As Integer) As IRCommandFromDevice
        'Return command from existing IR commands
        For Each command As IRCommandFromDevice In _deviceIRCommands
            ' Linear search that returns the first entry matching both the button index and the
            ' macro index, or Nothing when no entry matches or _deviceIRCommands is empty.
            If command._buttonIndex = buttonIndex And command._macroIndex = macroIndex Then
                Return command
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Build and configure control that will contain a button for each IR command
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub BuildDeviceIRButtonsPanel()

    End Sub

    ''' <summary>
    ''' Add a new serial command
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnNewSerialCommand_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNewSerialCommand.Click
        Dim revision As Revision = CType(lstRevisions.SelectedItem, Revision)
        Dim strCName As String = String.Empty
        If (revision Is Nothing) Then
            Return
        End If

        ' Both conditions must hold: the prompt must be accepted and the entered name must not be
        ' empty.
        If (ReadString("New Serial Command", "Enter command name", String.Empty, MAX_COMMAND_NAME_LENGTH, False, strCName) = True And
            Not String.IsNullOrEmpty(strCName)) Then

            ' Names must be unique within the serial list, compared as a case-insensitive exact
            ' match.
            If (Me.lstSerialCommands.FindStringExact(strCName) <> -1) Then
                MsgBox("Serial command already exists!", MsgBoxStyle.Critical)
                Return
            End If

            ' Revision.AddCommands takes a DriverFile, so the single new command is wrapped in a
            ' local DriverFile with a one-element Commands list.
            Dim data As DriverFile = New DriverFile()
            Dim command As New Command(strCName)
            command.IsIR = False
            data.Commands = New List(Of Command)
            data.Commands.Add(command)
            revision.AddCommands(data)
            ' The lists are rebuilt first so the new object is present in lstSerialCommands before
            ' SelectListItem looks for it.
            Me.RefreshCommands(True)
            Me.SelectListItem(Me.lstSerialCommands, command)
        End If
    End Sub

    ''' <summary>
    ''' Create a copy of the selected serial command
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDuplicateSerCommand_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDuplicateSerCommand.Click
        Dim revision As Revision = CType(lstRevisions.SelectedItem, Revision)
        Dim command As Command
        Dim name As String
        If (revision Is Nothing) Then
            Return
        End If

        Dim selectedCommand As Command = CType(lstSerialCommands.SelectedItem, Command)
        If selectedCommand Is Nothing Then
            Return
        End If
        ' The copy is built from the selected command and named "<description>-Copy". FindString
        ' matches by prefix, so "1" is appended until no entry starts with the candidate. For
        ' example, with "Power" and "Power-Copy" listed, "Power-Copy" is found and "Power-Copy1"
        ' is used.
        command = New Command(selectedCommand)
        name = selectedCommand.Description & "-Copy"
        While (Me.lstSerialCommands.FindString(name) >= 0)
            name = name & "1"
        End While
        command.Description = name
        ' Unlike the New handlers, the copy is appended directly to the revision's command list,
        ' and RefreshCommands is called without an argument, so the copy is not selected
        ' afterwards.
        revision.GetCommands().Add(command)
        RefreshCommands()
    End Sub

    ''' <summary>
    ''' Create a copy of the selected ir command
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDuplicateIRCommand_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDuplicateIRCommand.Click
        Dim revision As Revision = CType(lstRevisions.SelectedItem, Revision)
        Dim command As Command
        Dim name As String
        If (revision Is Nothing) Then
            Return
        End If

        Dim selectedCommand As Command = CType(lstIRCommands.SelectedItem, Command)
        If selectedCommand Is Nothing Then
            Return
        End If
        ' Same naming scheme as the serial duplicate, checked against lstIRCommands.
        command = New Command(selectedCommand)
        name = selectedCommand.Description & "-Copy"
        While (Me.lstIRCommands.FindString(name) >= 0)
            name = name & "1"
        End While
        command.Description = name
        revision.GetCommands().Add(command)
        RefreshCommands()
    End Sub


    ''' <summary>
    ''' Adds a new IR command
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnNewIRCommand_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNewIRCommand.Click
        Dim revision As Revision = CType(lstRevisions.SelectedItem, Revision)
        Dim strCName As String = String.Empty
        If (revision Is Nothing) Then
            Return
        End If

        ' Mirrors the serial New handler but checks the IR list for duplicates and tags the
        ' command with IsIR = True.
        If (ReadString("New IR Command", "Enter command name", String.Empty, MAX_COMMAND_NAME_LENGTH, False, strCName) = True And
            Not String.IsNullOrEmpty(strCName)) Then

            If (Me.lstIRCommands.FindStringExact(strCName) <> -1) Then
                MsgBox("IR command already exists!", MsgBoxStyle.Critical)
                Return
            End If

            Dim data As DriverFile = New DriverFile()
            Dim command As New Command(strCName)
            command.IsIR = True
            data.Commands = New List(Of Command)
            data.Commands.Add(command)
            revision.AddCommands(data)
            Me.RefreshCommands(True)
            Me.SelectListItem(Me.lstIRCommands, command)
        End If
    End Sub

    ''' <summary>
    ''' Renames currently selected serial command
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnRenameSerialCommand_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRenameSerialCommand.Click
        Dim command As Command = CType(lstSerialCommands.SelectedItem, Command)
        Dim val As String

        If command Is Nothing Then Return

        val = command.GetName()

        ' Command renames use MAX_COMMAND_NAME_LENGTH and pass False as the fifth ReadString
        ' argument, while vendor, device and revision renames pass True.
        If ReadString("Rename Command", "Enter command name:", val, MAX_COMMAND_NAME_LENGTH, False, val) Then
            'Command name changed
            If Not command.GetName().ToString().ToUpper.Equals(val.ToUpper) Then
                ' Same case-insensitive duplicate rule as the other renames, limited to the serial
                ' list.
                If Me.lstSerialCommands.FindStringExact(val) <> -1 Then
                    MsgBox("Serial command already exists!", MsgBoxStyle.Critical)
                    Return
                End If
            End If

            command.SetName(val)
            RefreshCommands(False)
        End If

    End Sub

    ''' <summary>
    ''' Renames currently selected ir command
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnRenameIRCommand_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRenameIRCommand.Click
        Dim command As Command = CType(lstIRCommands.SelectedItem, Command)
        Dim val As String

        If command Is Nothing Then Return

        val = command.GetName()

        If ReadString("Rename Command", "Enter command name:", val, MAX_COMMAND_NAME_LENGTH, False, val) Then
            'Command name changed
            If Not command.GetName().ToString().ToUpper.Equals(val.ToUpper) Then
                ' Same case-insensitive duplicate rule, limited to the IR list.
                If Me.lstIRCommands.FindStringExact(val) <> -1 Then
                    MsgBox("IR command already exists!", MsgBoxStyle.Critical)
                    Return
                End If
            End If

            command.SetName(val)
            RefreshCommands(False)
        End If
    End Sub


    ''' <summary>
    ''' Moves selected command up one level
    ''' </summary>
    Private Sub btnUpSerCommand_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUpSerCommand.Click
        Dim revision As Revision = Nothing
        Dim command As Command = Nothing
        Dim idx As Integer = -1
        Dim idxSelected As Integer = -1

        revision = CType(lstRevisions.SelectedItem, Revision)

        If (revision Is Nothing) Then Return

        command = CType(lstSerialCommands.SelectedItem, Command)
        ' The move uses the command's position in the revision's full command list, not the list
        ' box index. For [A,B,C,D], moving C (index 2) removes it to get [A,B,D], then inserts it
        ' at 1 to give [A,C,B,D], and the selection is set to that new position.
        idx = revision.GetCommands().IndexOf(command)
        idxSelected = lstSerialCommands.SelectedIndex

        If command Is Nothing Then Return

        revision.GetCommands.Remove(command)
        revision.GetCommands.Insert(idx - 1, command)

        RefreshCommands(True)
        lstSerialCommands.SelectedIndex = idx - 1
    End Sub

    ''' <summary>
    ''' Moves selected command down one level
    ''' </summary>
    Private Sub btnDownSerCommand_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDownSerCommand.Click
        Dim revision As Revision = Nothing
        Dim command As Command = Nothing
        Dim idx As Integer = -1
        Dim idxSelected As Integer = -1

        revision = CType(lstRevisions.SelectedItem, Revision)

        If (revision Is Nothing) Then Return

        command = CType(lstSerialCommands.SelectedItem, Command)
        idx = revision.GetCommands().IndexOf(command)
        idxSelected = lstSerialCommands.SelectedIndex

        If (command Is Nothing) Then Return

        revision.GetCommands.Remove(command)
        ' After Remove the later items shift down, so Insert(idx + 1) places the command just past
        ' its former neighbour. For [A,B,C,D], moving B (index 1) gives [A,C,D] and then
        ' [A,C,B,D].
        revision.GetCommands.Insert(idx + 1, command)
        RefreshCommands(True)
        lstSerialCommands.SelectedIndex = idx + 1
    End Sub

    ''' <summary>
    ''' Deletes currently selected serial command
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDeleteSerialCommand_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteSerialCommand.Click
        ' Deletion is shared with the IR button through DeleteCommand, distinguished only by the
        ' CommandTypes argument.
        DeleteCommand(CommandTypes.SERIAL)
    End Sub

    ''' <summary>
    ''' Deletes currently selected ir command
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDeleteIRCommand_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteIRCommand.Click
        DeleteCommand(CommandTypes.IR)
    End Sub

    ''' <summary>
    ''' Update serial device's baud rate in Revision object
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmbSerialBaudRate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSerialBaudRate.SelectedIndexChanged
        Dim revision As Revision = CType(lstRevisions.SelectedItem, Revision)

        If (revision Is Nothing) Then
            Return
        End If
        ' The selected item is cast to Integer and stored directly, then the highlighting of
        ' unsupported choices is refreshed.
        revision.SerialSettings.BaudRate = CType(cmbSerialBaudRate.SelectedItem, Integer)
        RefreshUnsupportedSerialSettings()
    End Sub

    ''' <summary>
    ''' Update serial device's data bits 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmbSerialDataBits_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSerialDataBits.SelectedIndexChanged
        Dim revision As Revision = CType(lstRevisions.SelectedItem, Revision)

        If (revision Is Nothing) Then
            Return
        End If
        ' Data bits are stored as a Byte cast of the selected item.
        revision.SerialSettings.DataBits = CType(cmbSerialDataBits.SelectedItem, Byte)
        RefreshUnsupportedSerialSettings()
    End Sub

    ''' <summary>
    ''' Update serial device's parity
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmbSerialParity_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSerialParity.SelectedIndexChanged
        Dim parity As String
        Dim revision As Revision = CType(lstRevisions.SelectedItem, Revision)
        If (revision Is Nothing) Then
            Return
        End If

        ' Parity is mapped from the combo's display text; any text other than None, Odd or Even
        ' leaves the stored parity unchanged.
        parity = cmbSerialParity.SelectedItem.ToString()

        If (Not parity Is Nothing) Then
            If (parity = "None") Then
                revision.SerialSettings.Parity = SerialParities.None
            ElseIf (parity = "Odd") Then
                revision.SerialSettings.Parity = SerialParities.Odd
            ElseIf (parity = "Even") Then
                revision.SerialSettings.Parity = SerialParities.Even
            End If
        End If

        RefreshUnsupportedSerialSettings()
    End Sub

    ''' <summary>
    ''' Update serial device's stop bits
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmbSerialStopBits_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSerialStopBits.SelectedIndexChanged
        Dim revision As Revision = CType(lstRevisions.SelectedItem, Revision)
        If (revision Is Nothing) Then
            Return
        End If

        ' Stop bits are stored as a Byte cast of the selected item.
        revision.SerialSettings.StopBits = CType(cmbSerialStopBits.SelectedItem, Byte)
        RefreshUnsupportedSerialSettings()
    End Sub

    ''' <summary>
    ''' Marks unsupported serial settings
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RefreshUnsupportedSerialSettings()

        ' The warning label is hidden first and re-shown by either check below, so it stays
        ' visible while at least one flagged value (7 data bits or 2 stop bits) is selected. For
        ' example, 8 data bits with 2 stop bits leaves only the stop-bits box coral, with the
        ' label visible.
        lblSerialUnsupported.Visible = False

        'Driver currently only supports this
        If (cmbSerialDataBits.SelectedItem = SerialDataBits.DataBits_7) Then
            cmbSerialDataBits.BackColor = Color.LightCoral
            lblSerialUnsupported.Visible = True
        Else
            cmbSerialDataBits.BackColor = Color.FromName("Window")
        End If

        'Driver currently only supports this
        If (cmbSerialStopBits.SelectedItem = SerialStopBits.StopBits_2) Then
            cmbSerialStopBits.BackColor = Color.LightCoral
            lblSerialUnsupported.Visible = True
        Else
            cmbSerialStopBits.BackColor = Color.FromName("Window")
        End If

    End Sub

    ''' <summary>
    ''' Flash the "add device" wizard buttons to emphasize user is stuck
    ''' </summary>
    Private Sub tmrBlinkingButtons_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrBlinkingButtons.Tick
        ' The import button's current color serves as the blink state. Both buttons switch
        ' together on each tick, so they stay in step between LightGreen and the default Control
        ' color.
        If Me.btnImportFile.BackColor = Color.LightGreen Then
            btnImportFile.BackColor = Color.FromName("Control")
            btnNewVendor.BackColor = Color.FromName("Control")
        Else
            btnImportFile.BackColor = Color.LightGreen
            btnNewVendor.BackColor = Color.LightGreen
        End If
    End Sub

#Region "Read Ir Command FromDevice"

    ''' <summary>
    ''' Timer to receive IR command from port and save it in  buffer
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tmrReciveIrdata1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrReciveIrdata.Tick


        Dim buffer(-1) As Byte
        Dim readPoint As Integer
        Dim bytesRead As Integer

        ' The buffer has 801 elements, and each Read is capped at BytesToRead and the buffer size.
        buffer = New Byte(800) {}

        ' recevedCounter counts only the reads made during this tick.
        recevedCounter = 0
        ' Nothing is read while the port is closed.
        If (CommSocket._serialPort.IsOpen) = False Then
            Exit Sub
        End If

        ' Drains whatever bytes are available until the accumulated reply contains "OK" followed
        ' by CR LF.
        While (CommSocket._serialPort.BytesToRead > 0) And Not (StringResult.Contains("OK" & vbCrLf))
            ' readPoint is the total received before this read, so each chunk is copied after the
            ' previous ones. For example, reads of 20 and then 10 bytes are copied to offsets 0
            ' and 20, and bytesCounter ends at 30.
            readPoint = bytesCounter
            bytesRead = CommSocket._serialPort.Read(buffer, 0, Math.Min(CommSocket._serialPort.BytesToRead, buffer.Length))
            bytesCounter += bytesRead
            ' ReDim Preserve temp(n) gives n + 1 elements, so after each read temp holds one zero
            ' element past the received data, which the next chunk overwrites. The length
            ' arithmetic in btnReadIr_Click works on that array length.
            ReDim Preserve temp(bytesCounter)
            Array.ConstrainedCopy(buffer, 0, temp, readPoint, bytesRead)

            StringResult = StringResult + System.Text.Encoding.ASCII.GetString(buffer, 0, bytesRead)
            ' Each chunk pushes the shared TimeOut 10 seconds ahead, replacing the wait loop's
            ' 30-second deadline with one 10 seconds after the latest data.
            TimeOut = Now.AddSeconds(10)
            recevedCounter += 1
        End While

        ' Seeing the terminator sets flag, which ends the waiting loop in btnReadIr_Click, and
        ' publishes the assembled bytes as CommandBytes.
        If StringResult.Contains("OK" & vbCrLf) Then
            flag = True
            CommandBytes = temp
        End If
    End Sub
    ''' <summary>
    ''' Buuton to read commad from port  and save it to IR commands list
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnReadIr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadIr.Click


        Dim irCommandCode = "#IRCP" & vbCr
        Dim buffer(-1) As Byte
        Dim isTimeOut As Boolean = False
        StringResult = ""
        ' Existing data is overwritten only after the user confirms.
        If Not (txtCommandData.Text = "") Then
            If Not (MsgBox("Are you sure you want to rewrite this IR command ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes) Then
                Exit Sub
            End If
        End If

        Try
            btnReadIr.BackColor = Color.Green
            txtCommandData.ReadOnly = False

            txtCommandData.Text = ""
            lblIrRederStatus.Text = "Please Wait ....."


            ' The port is opened on demand, and SyncSleep then waits 2 seconds while pumping
            ' messages; it also overwrites the shared TimeOut.
            If (CommSocket._serialPort.IsOpen) = False Then
                CommSocket._serialPort.Open()
                SyncSleep(2)
            End If

            'relogin
            If Not (Secure.Login(GeneralComm.AdminPass)) Then
                ' On a failed login the method exits, and the Finally block below closes the port
                ' and re-enables the read buttons, since no timeout occurred and no OK was seen.
                lblIrRederStatus.Text = "Authentication failed please reconnect device"
                btnReadIr.BackColor = Color.FromArgb(233, 233, 233)
                Exit Sub
            End If

            ' Stale input is discarded before the request is written, so the reply read next
            ' belongs to this request.
            CommSocket._serialPort.DiscardInBuffer()

            CommSocket._serialPort.Write(irCommandCode)

            ' A READY reply starts capture, an ERR reply is shown as received, and any other reply
            ' is reported as no communication. Both failure branches disconnect through
            ' Button1_Click, and when ReceiveWaitCOM returns False only the Finally block runs.
            If CommSocket.GetInstance.ReceiveWaitCOM(buffer, 200) Then
                Dim StringR As String
                StringR = System.Text.Encoding.ASCII.GetString(buffer)
                If (StringR.Contains("READY")) Then
                    ' Starts the receive timer and resets the shared capture state (flag,
                    ' StringResult, CommandBytes, bytesCounter) before waiting.
                    tmrReciveIrdata.Enabled = True
                    tmrReciveIrdata.Interval = 1
                    flag = False
                    lblIrRederStatus.Text = "Ready for reading IR command ,please send IR command to the device...."
                    System.Threading.Thread.Sleep(50)
                    TimeOut = Now.AddSeconds(30)
                    StringResult = ""
                    CommandBytes = New Byte(-1) {}
                    bytesCounter = 0
                    ' Spins on Application.DoEvents so timer ticks can run on this thread. The
                    ' loop ends when flag is set, either by a complete reply or by the disconnect
                    ' branch of Button1_Click, or when TimeOut passes, which clears StringResult
                    ' and jumps to lbl3.
                    While Not (flag)

                        Application.DoEvents()
                        If (Date.Compare(Now, TimeOut) > 0) Then
                            isTimeOut = True
                            StringResult = ""
                            GoTo lbl3
                        End If

                    End While
lbl3:
                    ' Only the OK path extracts data; a timeout cleared StringResult, so it falls
                    ' through to the last branch.
                    If StringResult.Contains("OK") Then
                        lblIrRederStatus.Text = "IR command reading is completed."

                        ' The payload starts just after the third byte equal to 44 and stops 5
                        ' elements before the end of CommandBytes. For example, a 31-element array
                        ' (30 bytes received plus temp's extra element) with the third match at 9
                        ' gives a start of 10 and a size of 31 - 10 - 5 = 16, copying elements 10
                        ' to 25.
                        Dim index As Integer = GetRowDataIndex(CommandBytes)
                        index += 1

                        Dim RowDataarraySize As Integer = CommandBytes.Length - index - 5

                        Dim data(RowDataarraySize - 1) As Byte
                        Array.Copy(CommandBytes, index, data, 0, RowDataarraySize)
                        ' The extracted bytes are handed to UpdateCommandData and shown in mixed
                        ' form in the data box.
                        UpdateCommandData(data)
                        txtCommandData.Text = BytesVectorToMix(data)
                        Me.lstIRCommands.SelectedIndex = Me.lstIRCommands.SelectedIndex
                        btnReadIr.BackColor = Color.FromArgb(233, 233, 233)
                        tmrReciveIrdata.Enabled = False
                    ElseIf Not (isTimeOut) Then
                        lblIrRederStatus.Text = "Error in reading IR command(" & StringResult & ")"
                        btnReadIr.BackColor = Color.FromArgb(233, 233, 233)
                    Else
                        lblIrRederStatus.Text = "TimeOut is over" & vbCr
                        btnReadIr.BackColor = Color.FromArgb(233, 233, 233)
                        SyncSleep(2)
                        ' On timeout the dialog disconnects through Button1_Click, whose Finally
                        ' closes the port; that is why the Finally below skips closing when
                        ' isTimeOut is set.
                        Button1_Click(Nothing, Nothing)
                        txtCommandData.ReadOnly = True
                    End If


                ElseIf StringR.Contains("ERR") Then
                    lblIrRederStatus.Text = StringR
                    Button1_Click(Nothing, Nothing)
                Else
                    lblIrRederStatus.Text = "No Communication"
                    Button1_Click(Nothing, Nothing)
                End If

            End If


        Finally
            ' Closing is skipped after a timeout because Button1_Click has already handled the
            ' port. When no OK reply was seen, the read and IR output buttons are re-enabled.
            If (CommSocket._serialPort.IsOpen() And (isTimeOut = False)) Then
                CommSocket.GetInstance.CloseCOM()
                If Not (StringResult.Contains("OK")) Then
                    btnReadIr.Enabled = True
                    btnIrOut.Enabled = True
                End If
                txtCommandData.ReadOnly = True
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Extra function (for my convenience) to serach Row Data in ir command from device array 
    ''' </summary>
    ''' <param name="bytes"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetRowDataIndex(ByVal bytes() As Byte) As Integer

        ' Returns the position of the third byte equal to 44, and btnReadIr_Click adds one to
        ' reach the first payload byte. For example, matches at positions 2, 5 and 9 return 9.
        Dim charArrayOfStrSplit As Byte = 44
        Dim index As Integer = 0

        For i = 0 To bytes.Length - 1
            If bytes(i) = charArrayOfStrSplit Then
                index += 1
            End If
            If index = 3 Then
                Return i
            End If
        Next
    End Function

    Private Sub SyncSleep(ByVal sec As Double)
        ' Waits sec seconds by spinning on Application.DoEvents to keep the dialog responsive. It
        ' shares the TimeOut field with IR capture, so calling it during a capture moves that
        ' deadline.
        TimeOut = Now.AddSeconds(sec)
        While Date.Compare(Now(), TimeOut) < 0
            Application.DoEvents()
        End While
    End Sub

    ''' <summary>
    ''' Button to Connection Or DisConnection with IR Capture Device
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' Whenever CommSocket has a communication method set, the protocol type of the main form's
        ' current connection is remembered before this handler changes anything.
        If Not (CommSocket.GetInstance.connection._CommunicationMethod = GeneralComm.CommunicationMethods.No_Communication) Then
            prevProtocolType = frmMain.currentConn.ProtocolType
            prevProtocolTypeflag = True
        End If

        Try
            ' The button's caption holds the connection state: without "Disconnect" it connects
            ' through ConnectDeviceDlg, otherwise it resets everything to disconnected.
            If Not (Button1.Text.Contains("Disconnect")) Then
                Dim connectdev As New ConnectDeviceDlg
                connectdev.Owner = Me
                ' Only an OK from the dialog enables reading; a cancel leaves the controls as they
                ' were.
                If connectdev.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                    btnReadIr.Enabled = True
                    btnIrOut.Enabled = True
                    lblIrRederStatus.Text = "Connected"
                    lblIrRederStatus.BackColor = Color.GreenYellow
                    Me.Button1.Text = "Disconnect"
                    Me.Button1.BackColor = Color.Green
                End If
            Else
                Button1.Text = "Connect To IR Capture Device"
                lblIrRederStatus.Text = "Disconnected"
                lblIrRederStatus.BackColor = Color.FromArgb(233, 233, 233)
                Me.Button1.BackColor = Color.FromArgb(233, 233, 233)
                ' Setting flag releases any pending wait loop in btnReadIr_Click, and the capture
                ' timer is stopped.
                flag = True
                btnReadIr.BackColor = Color.FromArgb(233, 233, 233)
                tmrReciveIrdata.Enabled = False
                btnReadIr.Enabled = False
                btnIrOut.Enabled = False

            End If
        Catch
        Finally

            ' The Catch discards any exception from either branch. Afterwards the port is closed
            ' whenever it is open, so between operations it stays closed and btnReadIr_Click
            ' reopens it on demand.
            If Not (CommSocket._serialPort Is Nothing) Then
                If (CommSocket._serialPort.IsOpen) Then CommSocket.GetInstance.CloseCOM()
            End If
        End Try


    End Sub

#End Region


    Private Sub pnlIRCommand_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlIRCommand.Paint

    End Sub
End Class
