' Edits a vendor, device, revision and command tree held by the Drivers singleton, and moves
' command bytes between the selected Command and the txtCommandData box. Selecting a revision
' drives RefreshCommands, which fills the serial, IR and table lists, and RefreshCommandData,
' which renders bytes with Globals.BytesVectorToMix. Edits go back through CommandDataToBytes and
' UpdateCommandData into Command.SetBytes. Two shared flags link these paths: isUserInput is
' lowered around text set by code so TextChanged does not treat it as typing, and
' isCommandDataDirty marks typed data not yet stored. Name entry goes through ReadString or
' ReadTableString, which re-prompt until the validator accepts or the user cancels.
Imports System.Text
Imports System.Text.RegularExpressions
Imports Ionic.Zip

Partial Public Class ManageDriversDlg
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the command lists for the selected revision and tries to keep the previous
    ''' selections. IR commands go to lstIRCommands. Non-IR commands without a CommandTable go to
    ''' lstSerialCommands. Non-IR commands with a table are not listed themselves; only their table
    ''' name is added, once. When isCascading is True, the text box and command panel are then
    ''' brought in line with the new selection.
    ''' </summary>
    Private Sub RefreshCommands(ByVal isCascading As Boolean)

        ' The old selections are read before the lists are cleared, because Clear drops
        ' SelectedItem.
        Dim revision As Revision = DirectCast(lstRevisions.SelectedItem, Revision)
        Dim oldSerialCommand = DirectCast(lstSerialCommands.SelectedItem, Command)
        Dim oldIRCommand As Command = DirectCast(lstIRCommands.SelectedItem, Command)

        lstSerialCommands.Items.Clear()
        lstIRCommands.Items.Clear()
        ' cmbxGroupName is not cleared here, so group names added for an earlier revision stay in
        ' the combo.
        lstTables.Items.Clear()

        Dim isFound As Boolean = False

        If (revision IsNot Nothing) Then

            For Each command In revision.GetCommands()
                command.isDriverCommand = True

                If (command.IsIR) Then
                    lstIRCommands.Items.Add(command)
                Else
                    If (String.IsNullOrEmpty(command.CommandTable)) Then
                        Dim tmp As String = command.ToString()
                        lstSerialCommands.Items.Add(command)

                    Else

                        isFound = False

                        If (command IsNot Nothing) Then

                            If (Not String.IsNullOrEmpty(command.CommandTable)) Then
                                ' Duplicate table names are found by a linear scan with
                                ' case-sensitive String.Equals, so "Inputs" and "inputs" would
                                ' both be listed.
                                For Each table As String In lstTables.Items
                                    If (table.Equals(command.CommandTable)) Then
                                        isFound = True
                                    End If
                                Next
                                If isFound = False Then
                                    lstTables.Items.Add(command.CommandTable)
                                End If
                            End If
                        End If
                    End If

                End If

                ' Group names from every command, whether serial, IR or table, are added once by
                ' exact match. VB string comparison treats Nothing as "", so a command whose group
                ' is Nothing is skipped like an empty group.
                If (command IsNot Nothing And command.CommandGroup <> "") Then
                    isFound = False
                    For Each Groups As String In cmbxGroupName.Items
                        If (Groups.Equals(command.CommandGroup)) Then
                            isFound = True
                        End If
                    Next
                    If isFound = False Then
                        cmbxGroupName.Items.Add(command.CommandGroup)
                    End If
                End If

            Next
            ' New commands can only be created once a revision is selected.
            btnNewSerialCommand.Enabled = True
            btnNewIRCommand.Enabled = True
        Else
            btnNewSerialCommand.Enabled = False
            btnNewIRCommand.Enabled = False
        End If
        ' -1 means the previously selected command is not in the rebuilt list.
        Dim oldSerialCommandIndex As Integer = -1
        Dim oldIRCommandIndex As Integer = -1

        For i As Integer = 0 To lstSerialCommands.Items.Count - 1
            ' Matching uses Command.Equals, so the old selection is restored only if an item equal
            ' to it was listed again.
            If (lstSerialCommands.Items(i).Equals(oldSerialCommand)) Then
                oldSerialCommandIndex = i
                Exit For
            End If
        Next

        For i As Integer = 0 To lstIRCommands.Items.Count - 1
            If (lstIRCommands.Items(i).Equals(oldIRCommand)) Then
                oldIRCommandIndex = i
                Exit For
            End If
        Next

        ' The first table is always selected when any exist. With no tables, every table button is
        ' disabled.
        If (lstTables.Items.Count > 0) Then
            lstTables.SelectedIndex = 0
        Else

            btnRenameTable.Enabled = False
            btnDeleteTable.Enabled = False
            btnTabledetails.Enabled = False
        End If

        If (oldSerialCommandIndex <> -1) Then
            lstSerialCommands.SelectedIndex = oldSerialCommandIndex
        End If
        If (oldIRCommandIndex <> -1) Then
            lstIRCommands.SelectedIndex = oldIRCommandIndex
        End If

        ' When neither old selection survived, serial wins over IR. For example, a revision with 0
        ' serial and 3 IR commands ends with IR index 0 selected. If only one list's selection
        ' survived, the other list stays unselected.
        If (oldSerialCommandIndex = -1 And oldIRCommandIndex = -1) Then
            If (lstSerialCommands.Items.Count > 0) Then
                lstSerialCommands.SelectedIndex = 0
            ElseIf (lstIRCommands.Items.Count > 0) Then
                lstIRCommands.SelectedIndex = 0
            End If
        End If

        ' Button states are derived from the final selection, after any restore or fallback.
        If (lstSerialCommands.SelectedIndex = -1) Then

            btnRenameSerialCommand.Enabled = False
            btnDeleteSerialCommand.Enabled = False
            btnDuplicateSerCommand.Enabled = False

        Else
            btnRenameSerialCommand.Enabled = True
            btnDeleteSerialCommand.Enabled = True
            btnDuplicateSerCommand.Enabled = True

        End If

        If (lstIRCommands.SelectedIndex = -1) Then

            btnRenameIRCommand.Enabled = False
            btnDeleteIRCommand.Enabled = False
            btnDuplicateIRCommand.Enabled = False

        Else
            btnRenameIRCommand.Enabled = True
            btnDeleteIRCommand.Enabled = True
            btnDuplicateIRCommand.Enabled = True

        End If

        If (isCascading) Then
            UpdateCommand()
            RefreshCommandData()
        End If

    End Sub

    ''' <summary>
    ''' Shows the selected command's group and data. The serial list takes precedence over the IR
    ''' list when both have a selection.
    ''' </summary>
    Private Sub RefreshCommandData()
        Dim command As Command = Nothing

        Dim bytesVector As Byte() = Nothing

        If (lstSerialCommands.SelectedIndex <> -1) Then
            command = DirectCast(lstSerialCommands.SelectedItem, Command)
        ElseIf (lstIRCommands.SelectedIndex <> -1) Then
            command = DirectCast(lstIRCommands.SelectedItem, Command)
        End If

        If (command IsNot Nothing) Then

            cmbxGroupName.Text = command.CommandGroup

            ' GetBytes delivers the command's bytes through its argument, which starts as Nothing.
            command.GetBytes(bytesVector)

            Dim dataStr As String = Globals.BytesVectorToMix(bytesVector)

            ' Lowering isUserInput keeps TextChanged from unchecking the format buttons and
            ' marking the data dirty for text that came from the command itself.
            isUserInput = False

            txtCommandData.Text = dataStr

            isUserInput = True
        Else

            ' With nothing selected, the text is not reloaded, but ProcessCommandData still runs
            ' on the current text.
            ProcessCommandData()

        End If
        RefreshCommandPanel()
    End Sub

    ' Must be a valid name
    Private Function IsLegalName(name As String, ByVal checkIllegalFileCharacters As Boolean) As Boolean
        ' VB's = treats Nothing as "", so this check does not throw on Nothing. Once past it, name
        ' has at least one character, which makes name(0) valid. Rules: the first character must
        ' not be a space, the file-name characters " * / \ : < > ? | are rejected when
        ' checkIllegalFileCharacters is set, and the length is at most 50. For example, "My
        ' Vendor" passes, " Vendor" fails, and "A/B" fails when checking is on. Trailing spaces
        ' are allowed.
        If (name Is Nothing Or name = "") Then
            Return False
        End If
        If (name(0) = " ") Then
            Return False
        End If

        If (checkIllegalFileCharacters And (name.Contains("""") Or name.Contains("*") Or name.Contains("/") Or name.Contains("\") Or name.Contains(":") Or name.Contains("<") Or name.Contains(">") Or name.Contains("?") Or name.Contains("|"))) Then
            Return False
        End If

        ' This 50-character cap applies even when the dialog itself limits input to 25.
        If (name.Length > 50) Then
            Return False
        End If

        Return True
    End Function
    'Checks lagal table name
    Private Function IsLegalTableName(name As String, ByVal checkIllegalFileCharacters As Boolean) As Boolean
        ' Stricter than IsLegalName. With checkIllegalFileCharacters set, any space is rejected,
        ' and a name always needs at least one ASCII letter. The space/character and letter
        ' failures show a message box, while empty, leading-space and over-50 names fail silently.
        ' For example, "Table1" passes, "123" fails the letter check, and "My Table" fails for its
        ' space.
        If (name Is Nothing Or name = "") Then
            Return False
        End If
        If (name(0) = " ") Then
            Return False
        End If

        If (checkIllegalFileCharacters And (name.Contains(" ") Or name.Contains("""") Or name.Contains("*") Or name.Contains("/") Or name.Contains("\") Or name.Contains(":") Or name.Contains("<") Or name.Contains(">") Or name.Contains("?") Or name.Contains("|"))) Then
            MsgBox("You have used illegal characters.")
            Return False
        End If
        ' The letter check runs whether or not checkIllegalFileCharacters is set.
        If (Not Regex.IsMatch(name, "[A-Za-z]")) Then
            MsgBox("Please use letters in name.")
            Return False
        End If


        If (name.Length > 50) Then
            Return False
        End If

        Return True
    End Function

    ' If user doesn't enter a legal name, ask him to try again
    Private Function ReadString(title As String, message As String, defaultValue As String, maxInputLength As Integer, ByVal checkIllegalFileCharacters As Boolean, ByRef input As String) As Boolean
        ' Shows GenericInputBox repeatedly, with input receiving the entered text. The loop
        ' repeats only while the user pressed OK, the name is illegal and the input is non-empty.
        ' For example, OK on " abc" shows the dialog again, while OK on an empty box leaves the
        ' loop and the function returns False. True therefore means OK was pressed and input holds
        ' a name IsLegalName accepts.
        Dim result As DialogResult = Nothing

        Do
            result = GenericInputBox.ShowDialog(title, message, defaultValue, maxInputLength, input)

            ' Nothing is normalized to String.Empty, so the caller's variable is never left as
            ' Nothing.
            If (String.IsNullOrEmpty(input)) Then
                input = String.Empty
            End If

            ' Exit when user presses 'Cancel' or when input is legal
        Loop While (result = DialogResult.OK And Not IsLegalName(input, checkIllegalFileCharacters) And Not String.IsNullOrEmpty(input))

        If (result <> DialogResult.OK Or String.IsNullOrEmpty(input)) Then
            Return False
        End If

        Return True
    End Function

    ' If user doesn't enter a legal name, ask him to try again
    Private Function ReadTableString(title As String, message As String, defaultValue As String, maxInputLength As Integer, ByVal checkIllegalFileCharacters As Boolean, ByRef input As String) As Boolean
        ' Unlike ReadString, empty input on OK also re-prompts, because the condition is OK and
        ' (illegal or empty). Only Cancel or a name IsLegalTableName accepts leaves the loop. Each
        ' failed attempt may show that validator's message box.
        Dim result As DialogResult = Nothing

        Do
            result = GenericInputBox.ShowDialog(title, message, defaultValue, maxInputLength, input)

            If (String.IsNullOrEmpty(input)) Then
                input = String.Empty
            End If

            ' Exit when user presses 'Cancel' or when input is legal
        Loop While (result = DialogResult.OK AndAlso (Not IsLegalTableName(input, checkIllegalFileCharacters) Or String.IsNullOrEmpty(input)))

        ' After the loop, OK implies a legal non-empty name, so False here means the dialog was
        ' cancelled.
        If (result <> DialogResult.OK Or String.IsNullOrEmpty(input)) Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Creates a vendor from a new DriverFile that carries only the vendor name, registers it with
    ''' Drivers, refreshes the list and selects it by name.
    ''' </summary>
    Private Sub btnNewVendor_Click(sender As System.Object, e As System.EventArgs) Handles btnNewVendor.Click
        Dim vendorName As String = String.Empty

        If (ReadString("New Vendor", "Enter new Vendor:", String.Empty, 25, True, vendorName)) Then

            ' Must not exist
            If (lstVendors.FindStringExact(vendorName) <> -1) Then
                MsgBox("Vendor already exists!", MsgBoxStyle.Critical)
                Return
            End If

            Dim driverFile = New DriverFile()
            driverFile.Vendor = vendorName
            Drivers.GetInstance().AddVendor(driverFile)

            RefreshVendors()
            lstVendors.SelectedIndex = lstVendors.FindStringExact(vendorName)
        End If
    End Sub

    Private Sub btnDuplicateVendor_Click(sender As Object, e As System.EventArgs) Handles btnDuplicateVendor.Click
        Dim srcVendor As Vendor = DirectCast(lstVendors.SelectedItem, Vendor)

        If (srcVendor Is Nothing) Then
            Return
        End If

        ' The clone gets the name plus "-Copy", and "1" is appended while FindString finds a
        ' match. FindString matches by case-insensitive prefix, so if only "Acme-Copy1" exists,
        ' "Acme-Copy" already matches and becomes "Acme-Copy1", which matches again and ends as
        ' "Acme-Copy11".
        Dim dstVendor As Vendor = srcVendor.Clone()
        Dim dstVendorName As String = srcVendor.Name & "-Copy"
        While (lstVendors.FindString(dstVendorName) >= 0)
            dstVendorName &= "1"
        End While

        dstVendor.Name = dstVendorName
        ' The clone goes straight into the vendor list rather than through AddVendor, and it is
        ' not selected after the refresh.
        Drivers.GetInstance().GetVendors().Add(dstVendor)
        RefreshVendors()
    End Sub

    ''' <summary>
    ''' A vendor must be selected, because the new DriverFile, which carries only the device name,
    ''' is added to that vendor.
    ''' </summary>
    Private Sub btnNewDevice_Click(sender As Object, e As System.EventArgs) Handles btnNewDevice.Click
        If (lstVendors.SelectedIndex = -1) Then
            Return
        End If

        Dim vendor As Vendor = DirectCast(lstVendors.SelectedItem, Vendor)
        Dim deviceName As String = String.Empty

        If (ReadString("New Device", "Enter new Device:", String.Empty, 25, True, deviceName)) Then
            If (lstDevices.FindStringExact(deviceName) <> -1) Then
                MsgBox("Device already exists!", MsgBoxStyle.Critical)
                Return
            End If

            Dim driverFile = New DriverFile()
            driverFile.Device = deviceName
            lblDeviceName.Text = driverFile.Device
            vendor.AddDevice(driverFile)

            RefreshDevices()
            lstDevices.SelectedIndex = lstDevices.FindStringExact(deviceName)
        End If
    End Sub

    Private Sub btnDuplicateDevice_Click(sender As Object, e As System.EventArgs) Handles btnDuplicateDevice.Click
        If (lstVendors.SelectedIndex = -1) Then
            Return
        End If

        Dim vendor As Vendor = DirectCast(lstVendors.SelectedItem, Vendor)
        Dim srcDevice As Device = DirectCast(lstDevices.SelectedItem, Device)

        If (srcDevice Is Nothing) Then
            Return
        End If

        ' The same "-Copy" plus "1" naming as for vendors, checked only against the selected
        ' vendor's device list.
        Dim dstDevice As Device = srcDevice.Clone()
        Dim dstDeviceName As String = srcDevice.Name & "-Copy"

        While (lstDevices.FindString(dstDeviceName) >= 0)
            dstDeviceName &= "1"
        End While

        dstDevice.Name = dstDeviceName
        vendor.GetDevices().Add(dstDevice)
        RefreshDevices()
    End Sub

    Private Sub btnNewRevision_Click(sender As Object, e As System.EventArgs) Handles btnNewRevision.Click
        If (lstDevices.SelectedIndex = -1) Then
            Return
        End If

        Dim device As Device = DirectCast(lstDevices.SelectedItem, Device)
        Dim revisionName As String = String.Empty

        ' The dialog limits input to MAX_REVISION_NAME_LENGTH, while IsLegalName still caps names
        ' at 50.
        If (ReadString("New Revision", "Enter new Revision:", String.Empty, MAX_REVISION_NAME_LENGTH, True, revisionName)) Then
            If (lstRevisions.FindStringExact(revisionName) <> -1) Then
                MsgBox("Revision already exists!", MsgBoxStyle.Critical)
                Return
            End If

            Dim driverFile = New DriverFile()
            driverFile.Revision = revisionName
            ' A new revision is dated today through its DriverFile.
            driverFile.RevisionDate = Today
            device.AddRevision(driverFile)

            RefreshRevisions(True)
            lstRevisions.SelectedIndex = lstRevisions.FindStringExact(revisionName)
        End If
    End Sub

    Private Sub btnDuplicateRevision_Click(sender As Object, e As System.EventArgs) Handles btnDuplicateRevision.Click
        If (lstDevices.SelectedIndex = -1) Then
            Return
        End If

        Dim device As Device = DirectCast(lstDevices.SelectedItem, Device)
        Dim srcRevision As Revision = DirectCast(lstRevisions.SelectedItem, Revision)

        If (srcRevision Is Nothing) Then
            Return
        End If

        ' The clone is added to the selected device's revisions, named with the same "-Copy" plus
        ' "1" scheme.
        Dim dstRevision As Revision = srcRevision.Clone()
        Dim dstRevisionName As String = srcRevision.Name & "-Copy"
        While (lstRevisions.FindString(dstRevisionName) >= 0)
            dstRevisionName &= "1"
        End While

        dstRevision.Name = dstRevisionName
        device.GetRevisions().Add(dstRevision)
        RefreshRevisions(True)
    End Sub

    ''' <summary>
    ''' Selects the first item equal to item and returns True. When there is no match, it returns
    ''' False and leaves the current selection as it was.
    ''' </summary>
    Private Function SelectListItem(lst As ListBox, item As Object) As Boolean
        For i As Integer = 0 To lst.Items.Count - 1
            If (lst.Items(i).Equals(item)) Then
                lst.SelectedIndex = i
                Return True
            End If
        Next i

        Return False
    End Function

    Private Sub btnDeleteVendor_Click(sender As Object, e As System.EventArgs) Handles btnDeleteVendor.Click
        If (lstVendors.SelectedIndex = -1) Then
            Return
        End If

        Dim cmd As String = lstVendors.SelectedItem.ToString()
        ' Each delete asks Yes/No first. The vendor prompt warns that its devices go with it,
        ' since the vendor and everything under it are removed together.
        Dim result As MsgBoxResult = MsgBox("Warning!" + vbCrLf + "You are about to delete the following vendor:" + vbCrLf + vbCrLf + cmd + vbCrLf + vbCrLf + "All the related devices will be deleted as well." + vbCrLf + "Are you sure?", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.YesNo)

        If (result = MsgBoxResult.Yes) Then
            DeleteVendor()
        End If
    End Sub

    Private Sub btnDeleteDevice_Click(sender As Object, e As System.EventArgs) Handles btnDeleteDevice.Click
        If (lstDevices.SelectedIndex = -1) Then
            Return
        End If

        Dim cmd As String = lstDevices.SelectedItem.ToString()
        Dim result As MsgBoxResult = MsgBox("Warning!" + vbCrLf + "You are about to delete the following device:" + vbCrLf + vbCrLf + cmd + vbCrLf + vbCrLf + "Are you sure?", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.YesNo)

        If (result = MsgBoxResult.Yes) Then
            DeleteDevice()
        End If
    End Sub

    Private Sub btnDeleteRevision_Click(sender As Object, e As System.EventArgs) Handles btnDeleteRevision.Click
        If (lstRevisions.SelectedIndex = -1) Then
            Return
        End If

        Dim cmd As String = lstRevisions.SelectedItem.ToString()
        Dim result As MsgBoxResult = MsgBox("Warning!" + vbCrLf + "You are about to delete the following revision:" + vbCrLf + vbCrLf + cmd + vbCrLf + vbCrLf + "Are you sure?", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.YesNo)

        If (result = MsgBoxResult.Yes) Then
            DeleteRevision()
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected vendor from the Drivers singleton's list and refreshes. Does nothing
    ''' when no vendor is selected.
    ''' </summary>
    Private Sub DeleteVendor()
        Dim selectedVendor As Vendor = DirectCast(lstVendors.SelectedItem, Vendor)
        If (selectedVendor Is Nothing) Then
            Return
        End If

        Drivers.GetInstance().GetVendors().Remove(selectedVendor)

        RefreshVendors()
    End Sub

    ''' <summary>
    ''' Both a vendor and a device must be selected, because the device is removed from that
    ''' vendor's device list.
    ''' </summary>
    Private Sub DeleteDevice()
        Dim vendor As Vendor = DirectCast(lstVendors.SelectedItem, Vendor)


        If (vendor Is Nothing) Then
            Return
        End If

        Dim device As Device = DirectCast(lstDevices.SelectedItem, Device)
        If (device Is Nothing) Then
            Return
        End If

        vendor.GetDevices().Remove(device)

        RefreshDevices()
    End Sub

    ''' <summary>
    ''' Both a device and a revision must be selected, because the revision is removed from that
    ''' device's list.
    ''' </summary>
    Private Sub DeleteRevision()
        Dim device As Device = DirectCast(lstDevices.SelectedItem, Device)

        If (device Is Nothing) Then
            Return
        End If

        Dim revision As Revision = DirectCast(lstRevisions.SelectedItem, Revision)

        If (revision Is Nothing) Then
            Return
        End If

        device.GetRevisions().Remove(revision)

        RefreshRevisions(True)
    End Sub

    ''' <summary>
    ''' Removes the selected serial or IR command and selects its neighbour. Table commands are not
    ''' in either list, so this method cannot reach them.
    ''' </summary>
    Private Sub DeleteCommand(commandType As CommandTypes)
        Dim revision As Revision = Nothing
        Dim command As Command = Nothing
        Dim index As Integer = -1

        revision = DirectCast(lstRevisions.SelectedItem, Revision)
        If (revision Is Nothing) Then
            Return
        End If

        If (commandType = CommandTypes.SERIAL) Then
            command = DirectCast(lstSerialCommands.SelectedItem, Command)
            index = lstSerialCommands.SelectedIndex
        ElseIf (commandType = CommandTypes.IR) Then
            command = DirectCast(lstIRCommands.SelectedItem, Command)
            index = lstIRCommands.SelectedIndex
        End If

        If (command Is Nothing) Then
            Return
        End If

        revision.GetCommands().Remove(command)

        ' The cascading refresh cannot restore the removed command, so it falls back to the first
        ' item; the lines below then override that choice.
        RefreshCommands(True)

        ' The selection moves one slot up. For example, deleting index 3 of 5 selects index 2 of
        ' the remaining 4. Deleting index 0 gives Max(0, -1) = 0, the new first item. If the list
        ' is now empty, Count - 1 = -1 and Min(0, -1) = -1 clears the selection.
        index = Math.Max(0, index - 1)

        If (commandType = CommandTypes.SERIAL) Then
            lstSerialCommands.SelectedIndex = Math.Min(Math.Max(-1, index), lstSerialCommands.Items.Count - 1)
        ElseIf (commandType = CommandTypes.IR) Then
            lstIRCommands.SelectedIndex = Math.Min(Math.Max(-1, index), lstIRCommands.Items.Count - 1)
        End If
    End Sub

    ''' <summary>
    ''' Requires a selected vendor, device and revision that has at least one command. It then asks
    ''' for a .drv path, starting in the current directory with the name from GetDriverFileName.
    ''' </summary>
    Private Sub btnExportFile_Click(sender As Object, e As System.EventArgs) Handles btnExportFile.Click

        Dim vendor As Vendor = DirectCast(lstVendors.SelectedItem, Vendor)
        Dim device As Device = DirectCast(lstDevices.SelectedItem, Device)
        Dim revision As Revision = DirectCast(lstRevisions.SelectedItem, Revision)
        Dim command As Command = DirectCast(lstSerialCommands.SelectedItem, Command)

        If (vendor Is Nothing Or device Is Nothing Or revision Is Nothing) Then
            MsgBox("Cannot export file:" + vbCrLf + "Must select a vendor, device and revision", MsgBoxStyle.Critical)
            Return
        End If

        If (revision.GetCommands().Count = 0) Then
            MsgBox("Cannot export file:" + vbCrLf + "No commands in revision", MsgBoxStyle.Critical)
            Return
        End If

        Dim dialog As SaveFileDialog = New SaveFileDialog()
        dialog.InitialDirectory = Environment.CurrentDirectory
        dialog.FileName = Drivers.GetInstance().GetDriverFileName(vendor, device, revision)
        dialog.DefaultExt = "drv"
        dialog.Filter = "Driver Files (*.drv)|*.drv"
        dialog.FilterIndex = 0

        Dim saveFilePath As String
        ' Only Cancel aborts; any other dialog result uses the chosen file name.
        If (dialog.ShowDialog() = Windows.Forms.DialogResult.Cancel) Then
            saveFilePath = Nothing
        Else
            saveFilePath = dialog.FileName
        End If

        If (saveFilePath Is Nothing) Then
            Return
        End If

        ' The Driver record copies the revision's date, its serial settings cast to the Serial*
        ' enums, and its Queries list.
        Dim driver = New Driver()

        driver.DriverDate = revision.CreationDate
        driver.Serial_BaudRate = CType(revision.SerialSettings.BaudRate, SerialBaudRates)
        driver.Serial_DataBits = CType(revision.SerialSettings.DataBits, SerialDataBits)
        driver.Serial_Parity = revision.SerialSettings.Parity
        driver.Serial_StopBits = CType(revision.SerialSettings.StopBits, SerialStopBits)
        driver.Queries = revision.Queries

        ' WriteDriverFile reports success as a Boolean; only failure gives the user feedback.
        If (Drivers.GetInstance().WriteDriverFile(saveFilePath, vendor, device, revision, driver)) Then
        Else
            MsgBox("Driver file creation failed", MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub btnImportFile_Click(sender As Object, e As System.EventArgs) Handles btnImportFile.Click
        ' BrowseFiles returns True when something was loaded, and only then is the vendor list
        ' rebuilt.
        If (Drivers.GetInstance().BrowseFiles()) Then
            RefreshVendors()
        End If
    End Sub

    Private Sub UpdateVendor()
        If (lstVendors.SelectedIndex = -1) Then
            lblVendorName.Text = ""
            Return
        End If
        lblVendorName.Text = DirectCast(lstVendors.SelectedItem, Vendor).GetName()
    End Sub


    ''' <summary>
    ''' Shows the selected device's name, or clears the label when no device is selected.
    ''' </summary>
    Private Sub UpdateDevice()
        If (lstDevices.SelectedIndex = -1) Then
            lblDeviceName.Text = ""
            Return
        End If
        If (DirectCast(lstDevices.SelectedItem, Device) Is Nothing = False) Then
            lblDeviceName.Text = DirectCast(lstDevices.SelectedItem, Device).GetName()
        End If
    End Sub

    ''' <summary>
    ''' Lists the selected revision's queries. Unlike UpdateRevision, it does not replace a Nothing
    ''' Queries list, and For Each over Nothing throws, so a list must already exist, for example
    ''' one created by UpdateRevision.
    ''' </summary>
    Private Sub UpdateQuryes()
        If (lstRevisions.SelectedIndex = -1) Then
            lblRevisionName.Text = ""
            lstQueries.Items.Clear()
            Return
        End If
        Dim revision As Revision = DirectCast(lstRevisions.SelectedItem, Revision)

        lstQueries.Items.Clear()

        For Each q In revision.Queries
            lstQueries.Items.Add(q)
        Next


    End Sub

    ''' <summary>
    ''' With no revision selected, every editing group is hidden or disabled and the date is reset.
    ''' Otherwise the revision's date, power commands, serial settings and queries are loaded into
    ''' the controls.
    ''' </summary>
    Private Sub UpdateRevision()
        Dim revision As Revision = DirectCast(lstRevisions.SelectedItem, Revision)

        If (revision Is Nothing) Then
            lblRevisionName.Text = ""
            dtpRevisionDate.Value = dtpRevisionDate.MinDate
            grpPowerCommands.Visible = False
            grpQuery.Visible = False
            grpCommandGroup.Visible = False
            grpDriverInfo.Enabled = False
            grpSerialCommands.Visible = False
            grpTables.Visible = False
            grpIRCommands.Visible = False
            grpSerialSettings.Visible = False
        Else
            lblRevisionName.Text = revision.GetName()

            Dim RDate As DateTime = revision.CreationDate

            ' A DateTimePicker throws ArgumentOutOfRangeException when Value is outside MinDate to
            ' MaxDate, so the creation date is clamped first. For example, a default
            ' DateTime.MinValue is shown as MinDate.
            If (DateTime.Compare(RDate, dtpRevisionDate.MinDate) < 0) Then
                RDate = dtpRevisionDate.MinDate
            End If
            If (DateTime.Compare(RDate, dtpRevisionDate.MaxDate) > 0) Then
                RDate = dtpRevisionDate.MaxDate
            End If

            dtpRevisionDate.Value = RDate

            ' Update default poweron/poweroff commands
            If (Globals.ENABLED_ADVANCED_FEATURES) Then
                ' "N/A" stays when the revision has no default power-off or power-on command.
                txtPowerOffCommand.Text = "N/A"
                txtPowerOnCommand.Text = "N/A"

                If (revision.DefaultPowerOffCommand IsNot Nothing) Then
                    txtPowerOffCommand.Text = revision.DefaultPowerOffCommand.Description
                End If

                If (revision.DefaultPowerOnCommand IsNot Nothing) Then
                    txtPowerOnCommand.Text = revision.DefaultPowerOnCommand.Description
                End If
            End If

            Dim parityName As String = String.Empty

            ' Only None, Odd and Even get a combo text; any other parity value leaves parityName
            ' empty for the lookup below.
            If (revision.SerialSettings.Parity = SerialParities.None) Then
                parityName = "None"
            ElseIf (revision.SerialSettings.Parity = SerialParities.Odd) Then
                parityName = "Odd"
            ElseIf (revision.SerialSettings.Parity = SerialParities.Even) Then
                parityName = "Even"
            End If

            ' The combos are matched by the numbers' text, for example baud 9600 as "9600". A
            ' value not in a combo gives -1, which clears that combo's selection.
            cmbSerialBaudRate.SelectedIndex = cmbSerialBaudRate.FindStringExact(CStr(revision.SerialSettings.BaudRate))
            cmbSerialDataBits.SelectedIndex = cmbSerialDataBits.FindStringExact(CStr(revision.SerialSettings.DataBits))
            cmbSerialParity.SelectedIndex = cmbSerialParity.FindStringExact(parityName)
            cmbSerialStopBits.SelectedIndex = cmbSerialStopBits.FindStringExact(CStr(revision.SerialSettings.StopBits))

            grpQuery.Visible = True
            grpCommandGroup.Visible = True
            grpPowerCommands.Visible = True
            grpDriverInfo.Enabled = True
            grpSerialCommands.Visible = True
            grpTables.Visible = True
            grpIRCommands.Visible = True
            grpSerialSettings.Visible = True

            lstQueries.Items.Clear()

            ' An empty list is created so the loop below and later additions always have a list to
            ' use.
            If (revision.Queries Is Nothing) Then
                '  create a new list
                revision.Queries = New List(Of Query)()
            End If

            lstQueries.Items.Clear()

            For Each q In revision.Queries

                lstQueries.Items.Add(q)
            Next

            ' Runs after the list holds the revision's own queries, using the same selected
            ' revision.
            AddDefaultQuerysToLstQuerys(DirectCast(lstRevisions.SelectedItem, Revision))
        End If

    End Sub

    ''' <summary>
    ''' Clears the text only when neither list has a selection. isUserInput stays True here, so the
    ''' change goes through TextChanged like typing: the format buttons are unchecked and the data
    ''' is flagged dirty when the text actually changes.
    ''' </summary>
    Private Sub UpdateCommand()
        If (lstSerialCommands.SelectedIndex <> -1) Then
            Return
        End If
        If (lstIRCommands.SelectedIndex <> -1) Then
            Return
        End If

        txtCommandData.Text = ""
    End Sub

    ''' <summary>
    ''' Reloads the selected command's stored bytes into the box, discarding edits. Serial takes
    ''' precedence over IR, and a command with no bytes shows as empty text.
    ''' </summary>
    Private Sub LoadCurrentCommandData()
        If (lstSerialCommands.SelectedIndex = -1 And lstIRCommands.SelectedIndex = -1) Then
            txtCommandData.Text = ""
        Else
            Dim command = DirectCast(lstSerialCommands.SelectedItem, Command)
            If (command Is Nothing) Then
                command = DirectCast(lstIRCommands.SelectedItem, Command)
            End If
            Dim bytesVector As Byte() = Nothing
            Dim dataStr As String = ""

            If (command IsNot Nothing) Then
                command.GetBytes(bytesVector)
            End If

            If (bytesVector IsNot Nothing) Then
                dataStr = Globals.BytesVectorToMix(bytesVector)
            End If

            isUserInput = False
            txtCommandData.Text = dataStr
            isUserInput = True
        End If
    End Sub

    Private Sub txtCommandData_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCommandData.KeyPress
        ' Enter stores the text and Escape (27) reloads it. Both clear the dirty flag before
        ' moving focus to grpCommand, which makes the text box validate as focus leaves.
        If (e.KeyChar = vbCr) Then
            UpdateCommandData()
            isCommandDataDirty = False
            grpCommand.Focus()
        ElseIf (e.KeyChar = ChrW(27)) Then
            LoadCurrentCommandData()
            isCommandDataDirty = False
            grpCommand.Focus()
        End If
    End Sub

    ' OnCommandDataChanged
    Private Sub txtCommandData_TextChanged(sender As Object, e As EventArgs) Handles txtCommandData.TextChanged
        ' Typed changes uncheck the format buttons and mark the data dirty. ProcessCommandData
        ' runs for every change, typed or set by code.
        If (isUserInput) Then
            rbnFormatDecimal.Checked = False
            rbnFormatHex.Checked = False
            rbnFormatString.Checked = False
            isCommandDataDirty = True
        End If

        ProcessCommandData()
    End Sub

    ''' <summary>
    ''' Empties the box without it counting as user input, so nothing is marked dirty.
    ''' </summary>
    Private Sub ClearCommandData()
        isUserInput = False
        txtCommandData.Text = ""
        isCommandDataDirty = False
        isUserInput = True
    End Sub

    Private Sub txtCommandData_Validating(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles txtCommandData.Validating
        ' Stores valid text in the selected command, or reports invalid dirty data. Either way,
        ' isCommandDataDirty comes back False.
        UpdateCommandData()

        If (isCommandDataDirty) Then

            Select Case MsgBox("Update command data?", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question)
                Case (MsgBoxResult.Yes)
                    isCommandDataDirty = False
                    UpdateCommandData()
                    isCommandDataDirty = False

                    grpCommand.Focus()
                Case (MsgBoxResult.No)
                    isCommandDataDirty = False
                    LoadCurrentCommandData()
                    isCommandDataDirty = False

                    grpCommand.Focus()
                Case (MsgBoxResult.Cancel)
                    ' Cancelling validation keeps focus in the text box.
                    e.Cancel = True

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Vectors over 400 bytes are replaced by Nothing, so a 401-byte vector stores Nothing. Because
    ''' the parameter is ByRef, the caller's variable is cleared too. IR takes precedence here,
    ''' which is the opposite of RefreshCommandData's order.
    ''' </summary>
    Private Sub UpdateCommandData(ByRef bytesVector As Byte())
        If (bytesVector IsNot Nothing AndAlso bytesVector.Length > 400) Then
            bytesVector = Nothing
        End If

        If (lstIRCommands.SelectedIndex <> -1) Then
            Dim command = DirectCast(lstIRCommands.SelectedItem, Command)
            command.SetBytes(bytesVector)
        ElseIf (lstSerialCommands.SelectedIndex <> -1) Then
            Dim command As Command = DirectCast(lstSerialCommands.SelectedItem, Command)
            command.SetBytes(bytesVector)
        End If
        isCommandDataDirty = False
    End Sub

    ''' <summary>
    ''' Parses the box text. An unparsable result and an over-400-byte result both become Nothing.
    ''' Non-empty text that yields Nothing is rejected, with a message only when the data was dirty.
    ''' Empty text always reaches the store path, so clearing the box stores whatever the parser
    ''' returns for "".
    ''' </summary>
    Private Sub UpdateCommandData()
        Dim bytesVector As Byte() = CommandDataToBytes(txtCommandData.Text)

        If (bytesVector IsNot Nothing AndAlso bytesVector.Length > 400) Then
            bytesVector = Nothing
        End If

        If (Not (String.IsNullOrEmpty(txtCommandData.Text)) And bytesVector Is Nothing) Then
            If (isCommandDataDirty = True) Then
                MsgBox("Invalid command data", MsgBoxStyle.Critical)
                isCommandDataDirty = False
            End If
        Else
            UpdateCommandData(bytesVector)
        End If

    End Sub

    ''' <summary>
    ''' Callers treat a Nothing result from MixList2Bytes as text that could not be parsed.
    ''' </summary>
    Private Function CommandDataToBytes(commandStr As String) As Byte()
        Dim bytesVector As Byte() = Drivers.GetInstance().MixList2Bytes(commandStr, False)

        Return bytesVector
    End Function

End Class
