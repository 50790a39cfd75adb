' Implements the driver dialog's actions for IR output testing, queries, tables, command groups,
' default power commands and command colors. Most handlers read the Revision selected in
' lstRevisions and then change both that object and the list control that shows it, so the lists
' and the revision must be kept in step. The IR test logs in with AdminPass and sends a "#IROUT"
' header through the CommSocket singleton. If the device answers READY, it sends the command bytes
' as framed packets, each of which must be acknowledged with OK. The table handlers keep table
' names as plain strings in lstTables and find their commands through the revision.
Imports MeldeRel.CommSocket
Imports System.Text
Imports System.Threading
Imports System.Runtime.InteropServices
Imports System.Xml.Serialization
Imports System.Management
Imports MeldeRel.GeneralComm
Imports MeldeRel.Command

Partial Public Class ManageDriversDlg
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Holds an IR byte sequence together with the button index and macro index it belongs to.
    ''' </summary>
    Private Class IRCommandFromDevice
        Public _buttonIndex As Integer
        Public _macroIndex As Integer
        Public _bytes() As Byte
        Sub New(ByVal buttonIndex As Integer, ByVal macroIndex As Integer, ByVal bytes As Byte())
            _buttonIndex = buttonIndex
            _macroIndex = macroIndex
            _bytes = bytes
        End Sub

    End Class

    ''' <summary>
    ''' Tests IR output for the command selected in lstIRCommands by sending it to the device in
    ''' packets and reporting the outcome in lblIrRederStatus or a message box.
    ''' </summary>
    Private Sub btnIrOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIrOut.Click
        Dim cmd2 As Command
        cmd2 = lstIRCommands.SelectedItem
        If cmd2.Bytes IsNot Nothing Then
            Dim a As Byte, b As Byte, c As Byte, d As Byte
            ' The header announces the total payload length, so the device knows how many bytes
            ' the packets that follow will carry.
            Dim str As String = "#IROUT 38000,259," & cmd2.Bytes.Length.ToString & vbCr
            Dim st As Byte() = Encoding.ASCII.GetBytes(str)
            Dim recBuffer As Byte() = New Byte(-1) {}

            Dim irOutOK As Boolean = True
            Dim group2 As Integer = 58    'number of bytes in each irgroup
            ' Integer division gives the number of full 58-byte packets, and num3 below gives the
            ' remainder. For 130 bytes: num2 = 2 full packets and num3 = 14 bytes left for a
            ' third, shorter packet.
            Dim num2 As Integer = cmd2.Bytes.Length \ group2   'number of irgroups
            ' With fewer than 58 bytes num2 is 0, so this array starts empty and only the
            ' remainder branch fills it.
            Dim irGroups2(num2 - 1)() As Byte
            Dim ini As Date = Nothing
            Dim num3 As Integer = cmd2.Bytes.Length Mod group2 'the length of last irgroup
            Dim trataArray As Byte() = {&H41, &H41}
            ' Starts as the whole command, then is reused to hold one packet at a time in the send
            ' loop.
            Dim irBytes = cmd2.Bytes
            ' Login happens after the command is chosen but before any bytes reach the device. On
            ' failure nothing is sent and the serial port is left untouched.
            If Secure.Login(AdminPass) = False Then
                lblIrRederStatus.Text = "Authentication failed please reconnect device"
                Exit Sub
            End If
            For i As Integer = 0 To num2 - 1
                ' Upper bound group2 - 1 + 6 gives 64 bytes: a 4-byte header, 58 payload bytes and
                ' a 2-byte trailer.
                Dim irGroup2(group2 - 1 + 6) As Byte
                irGroups2(i) = irGroup2
                ' Bytes 0 and 1 hold the 1-based packet number in big-endian order. Packet 1 gives
                ' 00 01, and packet 257 would give 01 01.
                a = (i + 1) \ 256
                b = (i + 1) Mod 256
                ' Bytes 2 and 3 hold the payload length plus the 2 trailer bytes, so every full
                ' packet carries 00 3C (60).
                c = (group2 + 2) \ 256
                d = (group2 + 2) Mod 256
                irGroups2(i)(0) = a
                irGroups2(i)(1) = b
                irGroups2(i)(2) = c
                irGroups2(i)(3) = d

                ' Each packet ends with the same two trailer bytes, placed straight after the
                ' payload.
                irGroups2(i)(4 + group2) = trataArray(0)
                irGroups2(i)(4 + group2 + 1) = trataArray(1)

                For j As Integer = 0 To group2 - 1
                    ' Payload byte j of packet i comes from offset i * 58 + j in the command, so
                    ' packet 2 (i = 1) copies bytes 58 to 115.
                    irGroups2(i)(j + 4) = cmd2.Bytes(j + (i * group2)) ' the 4 represents from where it will takes the data
                Next
            Next
            ' tratamento caso o último grupo tenha um numero de bytes menores que igroupBytes
            If num3 > 0 Then
                ' Grows the outer array by one slot for the remainder packet. When the length is
                ' an exact multiple of 58, this branch is skipped and no empty packet is sent.
                ReDim Preserve irGroups2(num2)

                ' Sizes the last packet to num3 + 6 bytes. In the 130-byte example that is 20
                ' bytes: header 00 03 00 10 (14 + 2 = 16), payload in 4 to 17 and trailer in 18
                ' and 19.
                ReDim Preserve irGroups2(num2)(5 + num3)
                a = (num2 + 1) \ 256
                b = (num2 + 1) Mod 256
                c = (num3 + 2) \ 256
                d = (num3 + 2) Mod 256
                irGroups2(num2)(0) = a
                irGroups2(num2)(1) = b
                irGroups2(num2)(2) = c
                irGroups2(num2)(3) = d

                irGroups2(num2)(4 + num3) = trataArray(0)
                irGroups2(num2)(4 + num3 + 1) = trataArray(1)
                For g As Integer = 0 To num3 - 1
                    ' The remainder starts right after the last full packet, at offset num2 * 58.
                    irGroups2(num2)(g + 4) = cmd2.Bytes(g + (num2 * group2))
                Next
            End If
            'send commands to device 
            CommSocket.GetInstance.CommunicateWithDevice(LastConnection, st, recBuffer)
            ' Declared here but not read by the loop below.
            Dim timeOut As Integer = 0

            ' The device must acknowledge the header with READY before any packet is sent. For a
            ' command of length 0 the array is empty and only the header goes out.
            If Encoding.ASCII.GetString(recBuffer).Contains("READY") Then
                lblIrRederStatus.Text = "processing ....."
                ' Packets go out in order, and the loop stops at the first reply that lacks OK, so
                ' later packets are never sent after a refusal.
                For i As Integer = 0 To irGroups2.Length - 1
                    irBytes = irGroups2(i)
                    CommSocket.GetInstance.CommunicateWithDevice(LastConnection, irBytes, recBuffer)
                    If Not Encoding.ASCII.GetString(recBuffer).Contains("OK") Then
                        irOutOK = False
                        Exit For
                    End If
                Next
            Else
                ' When READY is missing, no packet is sent, and the check below then judges the
                ' header reply.
                MsgBox("Device is not reday for ir out testing")

            End If

            ' teste para verificar se o ultimo comando retornou OK a linha abaixo poderia ser retirada
            If Not Encoding.ASCII.GetString(recBuffer).Contains("OK") Then
                ' Repeats the OK check on the last reply. This also covers the case where READY
                ' never arrived, because that reply usually lacks OK as well.
                irOutOK = False
            End If
            'sleep before next call
            SyncSleep(2)
            ' After a two-second pause the serial port is closed if it is open. A failure here is
            ' only reported and does not change the test result.
            Try
                If _serialPort.IsOpen Then
                    _serialPort.Close()
                End If

            Catch
                MsgBox("USB connection in unknown mode." + Chr(13) + Chr(10) + "Try to reconnect device," + Chr(13) + Chr(10) + "if connection still not working restart the device")
            End Try

            'check the last RecBuffer to see if command was successful
            If Not irOutOK Then
                ' On failure the raw device reply is shown, which is the only detail the user gets
                ' about the cause.
                MsgBox(Encoding.ASCII.GetString(recBuffer)) 'for test//keep to debug
            Else
                If Encoding.ASCII.GetString(recBuffer).Contains("OK") Then
                    lblIrRederStatus.Text = "IR Out Testing Successfully Done ...."
                Else
                    If Encoding.ASCII.GetString(recBuffer).Contains("ERR") Then
                        MsgBox(Encoding.ASCII.GetString(recBuffer))     'for test//keep to debug
                    Else
                        MsgBox("Ir out process has been failed!")

                    End If
                End If
            End If

        Else
            ' Reached when the selected command has no byte array; the status label is reset to
            ' Connected.
            MsgBox("The selected IR command is empty command")
            lblIrRederStatus.Text = "Connected"
            Exit Sub

        End If

    End Sub
    Private Sub SendCommandsInPackets(ByVal Command As Byte())
    End Sub
    Private Sub grpCommandFormat_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grpCommandFormat.Enter

    End Sub

    Private Sub NumericUpDown2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub NumericUpDown1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Adds a query of type OTHER to the selected revision. It does nothing when no device is
    ''' selected or the name dialog is cancelled.
    ''' </summary>
    Private Sub btnNewQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If lstDevices.SelectedIndex = -1 Then             'No Devices selected
            Exit Sub
        End If

        Dim CurRevision As Revision = lstRevisions.SelectedItem          'Get revision
        Dim newName As String = String.Empty              'Empty new Query name
        If ReadString("New Query", "Enter new Query:", String.Empty, MAX_REVISION_NAME_LENGTH, True, newName) Then 'New Query name entered
            ' FindStringExact ignores case, so "Temp" is refused when "TEMP" is already listed.
            If lstQueries.FindStringExact(newName) <> -1 Then           'Check if Query with such query name exists
                MsgBox("Query already exists!", MsgBoxStyle.Critical)
                Exit Sub
            End If
            Dim NewQuery = New Query(newName, QueryType.OTHER)            'Create new Query with the specified name
            ' The query is added to the revision's list and to lstQueries separately, so the two
            ' stay matched without a full refresh.
            CurRevision.Queries.Add(NewQuery)                               'Add new Query to the Query list
            lstQueries.Items.Add(NewQuery)                                'Add new Query to the Query list in GUI
            lstQueries.SelectedIndex = lstQueries.FindStringExact(newName)      'Select the new Query name
        End If
    End Sub

    ''' <summary>
    ''' Renames the selected query, limiting the new name to 25 characters.
    ''' </summary>
    Private Sub btnRename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRenameQuery.Click
        Dim CurQuery As Query = CType(lstQueries.SelectedItem, Query)    'Get selected Query
        If CurQuery Is Nothing Then                              'No Query name selected
            Exit Sub
        End If
        Dim newQueryName As String = CurQuery.QueryName
        If ReadString("Rename Query", "Enter query name:", newQueryName, 25, True, newQueryName) Then           'New Query name entered
            ' The duplicate search runs only when the new name differs by more than case, so a
            ' rename from "temp" to "Temp" is allowed even though FindStringExact would match the
            ' old entry.
            If Not CurQuery.QueryName.ToString.ToUpper.Equals(newQueryName.ToUpper) Then
                If lstQueries.FindStringExact(newQueryName) <> -1 Then                                               'Check if Query with such Query name exists
                    MsgBox("Device already exists!", MsgBoxStyle.Critical)
                    Exit Sub
                End If
            End If
            CurQuery.QueryName = newQueryName
            ' The list is rebuilt after the rename so it shows the new name.
            UpdateQuryes()
        End If
    End Sub

    Private Sub lstQuerys_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstQueries.SelectedIndexChanged
        Dim Query As Query = CType(lstQueries.SelectedItem, Query)           'Get currently selected query
        If Query Is Nothing Then                                   'No query selected
            Exit Sub
        End If
        ' LAMP_HOUR and POWER queries are built in, so rename and delete are disabled for them.
        ' Every other type enables both buttons.
        If Query.QueryType = QueryType.LAMP_HOUR Or Query.QueryType = QueryType.POWER Then
            btnRenameQuery.Enabled = False
            btnDeleteQuery.Enabled = False
        Else
            btnRenameQuery.Enabled = True
            btnDeleteQuery.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected query from the revision and rebuilds the list. Built-in queries are
    ''' kept safe only by the disabled button, since no type check is made here.
    ''' </summary>
    Private Sub btnDeleteQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteQuery.Click
        Dim CurRevision = CType(lstRevisions.SelectedItem, Revision)      'Get selected revision

        Dim CurQuery As Query = CType(lstQueries.SelectedItem, Query)    'Get selected Query
        If CurRevision Is Nothing OrElse CurQuery Is Nothing Then          'No revision or Query selected
            Exit Sub
        End If

        Dim queryName As String = CurQuery.QueryName
        CurRevision.Queries.Remove(CurQuery)                              'Remove Query from the Query list
        UpdateQuryes()            'Remove Query name from the Query list in GUI
    End Sub

    Private Sub btnQueryDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQueryDetails.Click
        Dim SelectedQuery As Query = CType(lstQueries.SelectedItem, Query)      'Get currently selected query

        If SelectedQuery Is Nothing Then
            Exit Sub
        End If

        ' The dialog gets the selected query through this form's Tag, which keeps pointing at that
        ' query after the dialog closes.
        Me.Tag = SelectedQuery

        QueryDetails.ShowDialog(Me)
    End Sub

    Private Sub lstTables_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstTables.SelectedIndexChanged
        ' Buttons follow whether the list has any items, not whether one is selected.
        If (lstTables.Items.Count > 0) Then
            btnRenameTable.Enabled = True
            btnDeleteTable.Enabled = True
            btnTabledetails.Enabled = True
        Else
            btnRenameTable.Enabled = False
            btnDeleteTable.Enabled = False
            btnTabledetails.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Adds a table name to lstTables only. No commands are created here, so the table is empty
    ''' until commands are assigned to it.
    ''' </summary>
    Private Sub btnNewTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewTable.Click
        Dim newName As String = String.Empty
        ' And evaluates both sides, and the empty-name test makes an OK with a blank name act like
        ' a cancel.
        If ReadTableString("New Table", "Enter Table Name", String.Empty, MAX_COMMAND_NAME_LENGTH, True, newName) And Not String.IsNullOrEmpty(newName) Then
            If lstTables.FindStringExact(newName) <> -1 Then
                MsgBox("Table name already exists!", MsgBoxStyle.Critical)
                Exit Sub
            End If
            lstTables.Items.Add(newName)
            ' Selecting the new last item raises SelectedIndexChanged, which enables the rename,
            ' delete and details buttons.
            lstTables.SelectedIndex = lstTables.Items.Count - 1
        End If
    End Sub

    ''' <summary>
    ''' Renames a table in the list and then re-labels every command of the old table.
    ''' </summary>
    Private Sub btnRenameTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRenameTable.Click
        Dim CurRevision = CType(lstRevisions.SelectedItem, Revision)
        Dim TableName As String = lstTables.SelectedItem
        If CurRevision Is Nothing Then
            Exit Sub
        End If
        Dim newName As String = TableName
        If ReadTableString("Rename Table", "Rename", newName, MAX_COMMAND_NAME_LENGTH, False, newName) And Not String.IsNullOrEmpty(newName) Then
            ' This comparison is case-sensitive and the duplicate search is not. A change in
            ' case only, such as "vol" to "Vol", therefore skips the duplicate search.
            If String.Compare(newName, TableName) = 0 Then
                Exit Sub
            End If
            ' With ignoreCase True, names that differ only in case are treated as equal, so a
            ' case-only rename skips the duplicate search.
            If String.Compare(newName, TableName, True) <> 0 AndAlso lstTables.FindStringExact(newName) <> -1 Then
                MsgBox("Table name already exists!", MsgBoxStyle.Critical)
                Exit Sub
            End If
            ' Removing and re-adding moves the renamed table to the end of the list before it is
            ' selected.
            lstTables.Items.Remove(lstTables.SelectedItem)
            lstTables.Items.Add(newName)
            lstTables.SelectedIndex = lstTables.Items.Count - 1
        Else
            Exit Sub
        End If
        ' Commands are looked up under the old name, TableName, because the list already shows the
        ' new name. For a rename to "Volume", a command with index 3 gets the description
        ' "Volume3".
        Dim Commands As List(Of Command) = CurRevision.GetTableCommands(TableName)
        For Each cmd As Command In Commands
            Dim CurCmd As Command = CurRevision.GetCommandByName(cmd.Description)
            CurCmd.CommandTable = newName
            CurCmd.Description = newName + CurCmd.CommandTableIndex.ToString
        Next
    End Sub

    ''' <summary>
    ''' Removes the table name from the list, and each command the revision reports for that table
    ''' is removed from its command list.
    ''' </summary>
    Private Sub btnDeleteTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteTable.Click
        Dim CurRevision = CType(lstRevisions.SelectedItem, Revision)
        Dim TableName As String = lstTables.SelectedItem
        If CurRevision Is Nothing Then
            Exit Sub
        End If
        lstTables.Items.Remove(TableName)
        Dim Commands As List(Of Command) = CurRevision.GetTableCommands(TableName)
        For Each cmd As Command In Commands
            CurRevision.GetCommands.Remove(cmd)
        Next
    End Sub

    ''' <summary>
    ''' Opens the table editor modally for the selected table and revision. Dispose is called
    ''' because a form shown with ShowDialog is not disposed when it closes.
    ''' </summary>
    Private Sub btnTabledetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTabledetails.Click
        Dim d As DriverTable
        d = New DriverTable
        d.TableName = lstTables.SelectedItem
        d.CurrentRevision = lstRevisions.SelectedItem
        d.ShowDialog()
        d.Dispose()
    End Sub

    ''' <summary>
    ''' Assigns the group text to the selected serial command, or to the selected IR command when no
    ''' serial command is selected. The serial selection always wins.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbxGroupName.SelectedIndexChanged
        If (lstSerialCommands.SelectedItem Is Nothing) = False Then
            Dim cmd As Command = lstSerialCommands.SelectedItem
            cmd.CommandGroup = cmbxGroupName.Text
        Else
            If (lstIRCommands.SelectedItem Is Nothing) = False Then
                Dim cmd As Command = lstIRCommands.SelectedItem
                cmd.CommandGroup = cmbxGroupName.Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' On first use this creates the shared group list and seeds the combo with "Power". It then
    ''' adds the typed name if it is new, ignoring case.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        If (Drivers.GetInstance.GroupList Is Nothing) Then
            Drivers.GetInstance.GroupList = New List(Of String)
            cmbxGroupName.Items.Add("Power")
        End If

        If cmbxGroupName.Text <> "" And cmbxGroupName.Text <> String.Empty And cmbxGroupName.FindStringExact(cmbxGroupName.Text) = -1 Then
            cmbxGroupName.Items.Add(cmbxGroupName.Text)
        End If
        ' The shared list is rebuilt from the combo items, so the combo is the source and
        ' GroupList mirrors it after every click.
        Drivers.GetInstance.GroupList.Clear()
        For Each cmd As String In cmbxGroupName.Items
            Drivers.GetInstance.GroupList.Add(cmd)
        Next
    End Sub

    ''' <summary>
    ''' Makes the command stored in the context menu's Tag the revision's default power-on command
    ''' and shows its description. Nothing happens without a revision or a Tag.
    ''' </summary>
    Private Sub ToolStripMenuPowerOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuPowerOn.Click
        Dim currentRevison As Revision = lstRevisions.SelectedItem           'Get currently selected Revision
        If currentRevison Is Nothing Then                                     'No Revision selected
            Exit Sub
        End If
        If ContextMenuPowerCommands.Tag Is Nothing Then
            Exit Sub
        End If
        txtPowerOnCommand.Text = DirectCast(ContextMenuPowerCommands.Tag, Command).Description
        currentRevison.DefaultPowerOnCommand = DirectCast(ContextMenuPowerCommands.Tag, Command)
    End Sub

    ''' <summary>
    ''' Same as the power-on handler, but sets the default power-off command.
    ''' </summary>
    Private Sub ToolStripMenuPowerOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuPowerOff.Click
        Dim currentRevison As Revision = lstRevisions.SelectedItem           'Get currently selected Revision
        If currentRevison Is Nothing Then                                     'No Revision selected
            Exit Sub
        End If
        If ContextMenuPowerCommands.Tag Is Nothing Then
            Exit Sub
        End If
        txtPowerOffCommand.Text = DirectCast(ContextMenuPowerCommands.Tag, Command).Description
        currentRevison.DefaultPowerOffCommand = DirectCast(ContextMenuPowerCommands.Tag, Command)
    End Sub

    ''' <summary>
    ''' Same effect as the power-on menu item, reading the command from the context menu's Tag.
    ''' </summary>
    Private Sub btnDefaultOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefaultOn.Click
        Dim currentRevison As Revision = lstRevisions.SelectedItem           'Get currently selected Revision
        If currentRevison Is Nothing Then                                     'No Revision selected
            Exit Sub
        End If
        If ContextMenuPowerCommands.Tag Is Nothing Then
            Exit Sub
        End If
        txtPowerOnCommand.Text = DirectCast(ContextMenuPowerCommands.Tag, Command).Description
        currentRevison.DefaultPowerOnCommand = DirectCast(ContextMenuPowerCommands.Tag, Command)
    End Sub

    ''' <summary>
    ''' Same effect as the power-off menu item, reading the command from the context menu's Tag.
    ''' </summary>
    Private Sub btnDefaultOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefaultOff.Click
        Dim currentRevison As Revision = lstRevisions.SelectedItem           'Get currently selected Revision
        If currentRevison Is Nothing Then                                     'No Revision selected
            Exit Sub
        End If
        If ContextMenuPowerCommands.Tag Is Nothing Then
            Exit Sub
        End If
        txtPowerOffCommand.Text = DirectCast(ContextMenuPowerCommands.Tag, Command).Description
        currentRevison.DefaultPowerOffCommand = DirectCast(ContextMenuPowerCommands.Tag, Command)
    End Sub

    'Color commands
    Private Sub ToolStripMenuItemBlack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemBlack.Click
        ColorCommand(0)
    End Sub

    Private Sub ToolStripMenuItemRed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemRed.Click
        ColorCommand(1)
    End Sub

    Private Sub BlueToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BlueToolStripMenuItem.Click
        ColorCommand(2)
    End Sub

    Private Sub GreenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GreenToolStripMenuItem.Click
        ColorCommand(3)
    End Sub

    ''' <summary>
    ''' Stores a color code on the selected serial command. Codes 0 to 3 match the colors that
    ''' lstSerialCommands_DrawItem paints, and the list is refreshed so the new color shows.
    ''' </summary>
    Private Sub ColorCommand(ByVal color As Short)
        Dim SelectedCommand As Command = lstSerialCommands.SelectedItem 'Get selected Command
        If (SelectedCommand Is Nothing) Then      'No command selected
            Exit Sub
        End If
        SelectedCommand.CommandColor = color
        RefreshCommands(False)   'Refresh commands in list
    End Sub

    'Paint commands in list according to its color
    Private Sub lstSerialCommands_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles lstSerialCommands.DrawItem
        ' Owner-draw handler. Index -1 is passed when there is no item to draw, so drawing is
        ' skipped.
        If lstSerialCommands.Items.Count = 0 Then       'List empty
            Exit Sub
        End If
        If e.Index = -1 Then                            'No Command selected
            Exit Sub
        End If
        e.DrawBackground()
        Dim Color As Color = Color.Black
        Dim Command As Command = CType(lstSerialCommands.Items.Item(e.Index), Command)
        ' Code 0 and any code outside 1 to 3 fall through to black.
        If Command.CommandColor = 1 Then
            Color = Color.Red
        ElseIf Command.CommandColor = 2 Then
            Color = Color.Blue
        ElseIf Command.CommandColor = 3 Then
            Color = Color.Green
        End If
        Dim cFont As Font = Nothing
        ' A new font is created for each item drawn and disposed at the end of the call.
        cFont = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular)
        Using itemBrush As New SolidBrush(Color)
            e.Graphics.DrawString(Command.ToString, cFont, itemBrush, e.Bounds.X, e.Bounds.Y)
        End Using
        cFont.Dispose()
        e.DrawFocusRectangle()

    End Sub


#Region "Controls declaration section"

#End Region

End Class
