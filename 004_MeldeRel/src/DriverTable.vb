''' <summary>
''' A dialog for editing one driver table of a revision as a grid, with one row per table index
''' holding the command data and a level. On load it reads the table's commands from
''' CurrentRevision, sets the row count so that nudRows_ValueChanged builds the rows, and then fills
''' them. Inline editors (a text box for data, an up-down for level) are placed over the clicked
''' cell and write back into the selected row. OK replaces the table's commands in the revision with
''' one new Command per row, and the format radio buttons re-render the data text as hex, decimal or
''' mixed string.
''' </summary>
Public Class DriverTable
  ''' <summary>
  ''' The caller must set this and CurrentRevision before the form loads, because the load handler
  ''' and OK read both without checks.
  ''' </summary>
  Public TableName As String = String.Empty
  Public CurrentRevision As Revision
  ''' <summary>
  ''' Table commands as read from the revision at load time; used only to fill the grid.
  ''' </summary>
  Dim commands As List(Of Command)
  ''' <summary>
  ''' Internal copy buffer for command text, shared by the copy and paste menu items; the system
  ''' clipboard is not used.
  ''' </summary>
  Dim commandToCopy As String = String.Empty

  Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
    ' Existing commands of this table are removed first so that rows deleted in the grid do not
    ' survive; every row is then re-added as a new Command.
    Dim oldCommands As List(Of Command) = CurrentRevision.GetTableCommands(TableName)
    For Each currentCommand As Command In oldCommands
      CurrentRevision.GetCommands.Remove(currentCommand)
    Next

    For Each itemListviewDriverTable As ListViewItem In Me.lstviewDriverTable.Items
      ' The command name joins the table name and the row's first-column text, e.g. table "VOL"
      ' and row "3" give "VOL_3".
      Dim commandName As String = TableName & "_" & itemListviewDriverTable.Text
      Dim commandObject As New Command(commandName)

      CurrentRevision.Commands.Add(commandObject)

      commandObject.CommandTable = TableName
      commandObject.CommandTableIndex = itemListviewDriverTable.Index
      commandObject.CommandTableLevel = Convert.ToInt32(itemListviewDriverTable.SubItems(2).Text)
      'save the command data int seh commandObject
      commandObject.SetBytes(Me.CommandDataToBytes(itemListviewDriverTable.SubItems(1).Text))
      commandObject.IsIR = False
    Next

    Me.DialogResult = Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub

  Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
    Me.DialogResult = Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

  Private Sub DriverTable_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Me.tbTable.Text = TableName
    ' No null check here: Load depends on TableName and CurrentRevision already being set.
    Me.commands = CurrentRevision.GetTableCommands(TableName)

    'find the number of rows
    Dim maxIndex As Integer = -1
    For Each currentCommand As Command In commands
      If currentCommand.CommandTableIndex > maxIndex Then
        maxIndex = currentCommand.CommandTableIndex
      End If
    Next

    Me.lstviewDriverTable.Items.Clear()
    ' Setting the row count fires nudRows_ValueChanged, which creates rows 0 to maxIndex; the loop
    ' below relies on those rows existing so it can look them up by CommandTableIndex.
    Me.nudRows.Value = maxIndex + 1

    'add data to the list
    For Each currentCommand As Command In commands
      Dim causeID As Object = currentCommand.CommandTableIndex
      ' CommandTableIndex is used directly as the row position, so each command lands on the row
      ' with the same index.
      Dim foundItem As ListViewItem = Me.lstviewDriverTable.Items.Item(causeID)
      Dim value() As Byte = Nothing
      currentCommand.GetBytes(value)

      Dim s As String = Globals.BytesVectorToMix(value)
      foundItem.SubItems(1).Text = s

      foundItem.SubItems(2).Text = currentCommand.CommandTableLevel
    Next
  End Sub

  Private Sub lstviewDriverTable_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstviewDriverTable.MouseDown
    If e.Button <> Windows.Forms.MouseButtons.Left Then
      Exit Sub
    End If

    ' A left press on empty space hides both inline editors; a press on a row leaves them alone
    ' for the click handler.
    Dim item As ListViewItem = Me.lstviewDriverTable.GetItemAt(e.X, e.Y)

    If item Is Nothing Then
      Me.txtCommandData.Visible = False
      Me.nudLevels.Visible = False
    End If
  End Sub

  Private Sub lstviewDriverTable_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstviewDriverTable.MouseClick
    If e.Button <> Windows.Forms.MouseButtons.Left Then
      Exit Sub
    End If

    ' The column is worked out from the summed widths of the first two columns, e.g. widths 50 and
    ' 200: X=120 gives column 1, X=260 gives column 2.
    Dim columnIndex As Integer = 0
    If e.X > lstviewDriverTable.Columns(0).Width Then
      columnIndex = 1
    End If
    If e.X > lstviewDriverTable.Columns(0).Width + lstviewDriverTable.Columns(1).Width Then
      columnIndex = 2
    End If

    Dim currentItem As ListViewItem.ListViewSubItem = Me.lstviewDriverTable.SelectedItems(0).GetSubItemAt(e.X, e.Y)

    Me.txtCommandData.Visible = False
    Me.nudLevels.Visible = False

    If columnIndex = 1 Then
      Dim s As String = currentItem.Text

      Me.txtCommandData.Text = s
      ' The editor is laid over the cell by adding the sub-item's bounds to the list view's own
      ' position within the form.
      Me.txtCommandData.SetBounds(lstviewDriverTable.Bounds.X + currentItem.Bounds.X, lstviewDriverTable.Bounds.Y + currentItem.Bounds.Y, currentItem.Bounds.Width, currentItem.Bounds.Height)
      Me.txtCommandData.Visible = True
      Me.txtCommandData.Focus()
    ElseIf columnIndex = 2 Then
      Dim s As String = lstviewDriverTable.Items.Item(lstviewDriverTable.SelectedIndices.Item(0)).SubItems(2).Text
      Me.nudLevels.SetBounds(lstviewDriverTable.Bounds.X + currentItem.Bounds.X, lstviewDriverTable.Bounds.Y + currentItem.Bounds.Y, currentItem.Bounds.Width, currentItem.Bounds.Height)
      ' The up-down minimum is the previous row's level, so levels cannot fall going down the
      ' table; row 0 may go as low as 0.
      If lstviewDriverTable.SelectedIndices.Item(0) > 0 Then
        Me.nudLevels.Minimum = Convert.ToInt32(lstviewDriverTable.Items.Item(lstviewDriverTable.SelectedIndices.Item(0) - 1).SubItems(2).Text)
      ElseIf lstviewDriverTable.SelectedIndices.Item(0) = 0 Then
        Me.nudLevels.Minimum = 0
      End If
      Me.nudLevels.Value = Convert.ToInt32(s)
      Me.nudLevels.Visible = True
      Me.nudLevels.Focus()
    End If

  End Sub

  Private Sub nudLevels_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudLevels.ValueChanged
    Dim s As String = nudLevels.Value
    Me.lstviewDriverTable.SelectedItems.Item(0).SubItems.Item(2).Text = s

    Dim selectedIndex As Integer = Me.lstviewDriverTable.SelectedIndices.Item(0)
    ' Despite its name this holds the number of rows, which is the loop's upper bound.
    Dim columnCount As Integer = lstviewDriverTable.Items.Count

    ' Later rows whose level is below the new value are raised to it, keeping levels
    ' non-decreasing, e.g. levels 0,1,1,3 with row 1 set to 2 become 0,2,2,3.
    For currentIndex As Integer = selectedIndex To columnCount - 1
      Dim levelValue As Integer = CInt(Me.lstviewDriverTable.Items.Item(currentIndex).SubItems(2).Text)
      If levelValue < s Then
        Me.lstviewDriverTable.Items.Item(currentIndex).SubItems(2).Text = s
      End If
    Next

    nudLevels.Visible = False
  End Sub

  Private Sub txtCommandData_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCommandData.TextChanged
    ' Text is copied into the row only while it parses; invalid text is kept in the editor
    ' (coloured red) but never reaches the grid.
    If (Not Me.ProcessCommandData(CType(sender, TextBox))) Then
      Exit Sub
    End If
    If (Me.lstviewDriverTable.SelectedIndices.Count = 0) Then
      Exit Sub
    Else
      Dim subItem As ListViewItem.ListViewSubItem = Me.lstviewDriverTable.SelectedItems(0).SubItems(1)
      subItem.Text = txtCommandData.Text
    End If
  End Sub

  Private Sub nudRows_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudRows.ValueChanged
    Dim existingCount As Integer = Me.lstviewDriverTable.Items.Count
    Dim requiredCount As Integer = CInt(nudRows.Value)
    If requiredCount < existingCount Then
      'remove items
      If MsgBox("This will delete extra rows from table.", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
        nudRows.Value = lstviewDriverTable.Items.Count
        Exit Sub
      End If

      ' Rows are removed from the end, so the surviving rows keep indices 0 to requiredCount-1.
      For currentIndex As Integer = 1 To existingCount - requiredCount
        Me.lstviewDriverTable.Items.RemoveAt(existingCount - currentIndex)
      Next
    Else
      Dim level As String = "0"
      If (lstviewDriverTable.Items.Count > 0) Then
        ' New rows inherit the last row's level so the non-decreasing level order still holds,
        ' e.g. going from 3 to 5 rows adds rows "3" and "4" with row 2's level.
        level = lstviewDriverTable.Items.Item(lstviewDriverTable.Items.Count - 1).SubItems(2).Text
      End If
      'add items
      For currentIndex As Integer = existingCount To requiredCount - 1
        Dim item As New ListViewItem(currentIndex.ToString())
        'display values
        item.SubItems.Add("")
        item.SubItems.Add(level)


        Me.lstviewDriverTable.Items.Add(item)
      Next
    End If
  End Sub

  Private Sub CopyCommandToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyCommandToolStripMenuItem.Click
    If (Me.lstviewDriverTable.SelectedIndices.Count = 0) Then
      Exit Sub
    End If
    Me.commandToCopy = Me.lstviewDriverTable.SelectedItems(0).SubItems(1).Text
  End Sub

  Private Sub PasteCommandToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteCommandToolStripMenuItem.Click
    If (Me.lstviewDriverTable.SelectedIndices.Count = 0) Then
      Exit Sub
    End If
    Me.lstviewDriverTable.SelectedItems(0).SubItems(1).Text = Me.commandToCopy
  End Sub

  ''' <summary>
  ''' Handles all three format buttons, so one click runs it twice (the unchecked and the checked
  ''' button); re-rendering already-converted text gives the same result.
  ''' </summary>
  Private Sub rbnFormatString_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnFormatString.CheckedChanged, rbnFormatDecimal.CheckedChanged, rbnFormatHex.CheckedChanged
    For Each currentItem As ListViewItem In lstviewDriverTable.Items
      Dim currentCommand As String = currentItem.SubItems(1).Text
      Dim currentBytes() As Byte = Nothing
      If (Not String.IsNullOrEmpty(currentCommand)) Then
        ' Each row's text is parsed back to bytes and then rendered in the chosen format; the
        ' first row that fails to parse stops the pass, leaving later rows and the open editor as
        ' they were.
        currentBytes = Drivers.GetInstance.MixList2Bytes(currentCommand, False)
        If (currentBytes Is Nothing) Then
          Exit Sub
        End If
        If (rbnFormatHex.Checked) Then
          currentItem.SubItems(1).Text = Globals.BytesVectorToHex(currentBytes)
        ElseIf (rbnFormatDecimal.Checked) Then
          currentItem.SubItems(1).Text = Globals.BytesVectorToDecimal(currentBytes)
        ElseIf (rbnFormatString.Checked) Then
          currentItem.SubItems(1).Text = Globals.BytesVectorToMix(currentBytes)
        End If
      End If
    Next

    ' The open inline editor is converted too, so its text matches the format the grid now uses.
    If (txtCommandData.Visible AndAlso Not String.IsNullOrEmpty(txtCommandData.Text)) Then
      Dim currentBytes() As Byte = Nothing

      currentBytes = Drivers.GetInstance.MixList2Bytes(txtCommandData.Text, False)
      If (currentBytes Is Nothing) Then
        Exit Sub
      End If
      If (rbnFormatHex.Checked) Then
        txtCommandData.Text = Globals.BytesVectorToHex(currentBytes)
      ElseIf (rbnFormatDecimal.Checked) Then
        txtCommandData.Text = Globals.BytesVectorToDecimal(currentBytes)
      ElseIf (rbnFormatString.Checked) Then
        txtCommandData.Text = Globals.BytesVectorToMix(currentBytes)
      End If
    End If
  End Sub

  Private Function UpdateCommandData(ByVal command As String) As Boolean
    Dim currentBytes() As Byte = Me.CommandDataToBytes(command)
    ' Data longer than 400 bytes is treated the same as data that does not parse.
    If (Not currentBytes Is Nothing AndAlso currentBytes.Length > 400) Then
      currentBytes = Nothing
    End If
    ' Empty text counts as valid; only non-empty text that yields no bytes raises the message box.
    If (Not String.IsNullOrEmpty(command) And currentBytes Is Nothing) Then
      MsgBox("Invalid command data", MsgBoxStyle.Critical)
      Return False
    Else
      Return True
    End If
  End Function

  Private Function CommandDataToBytes(ByVal commandStr As String) As Byte()
    'string to bytes           
    Dim vect() As Byte = Drivers.GetInstance.MixList2Bytes(commandStr, False)

    Return vect
  End Function

  Private Function ReadString(ByVal title As String, ByVal message As String, ByVal defaultValue As String, ByVal maxInputLength As Integer, ByRef input As String) As Boolean
    Dim result As System.Windows.Forms.DialogResult
    Dim retry As Boolean
    ' The prompt is shown again while the user presses OK with non-empty text that fails
    ' validation; Cancel or empty input ends the loop.
    Do
      result = GenericInputBox.ShowDialog(title, message, defaultValue, maxInputLength, input)
      If String.IsNullOrEmpty(input) Then
        input = String.Empty
      End If
      retry = Not ((result <> System.Windows.Forms.DialogResult.OK) Or Me.UpdateCommandData(input) Or String.IsNullOrEmpty(input))
    Loop While (retry)

    ' Success needs both OK and non-empty input, so an empty entry confirmed with OK still returns
    ' False.
    If (result <> System.Windows.Forms.DialogResult.OK) Or String.IsNullOrEmpty(input) Then
      Return False
    End If

    Return True
  End Function

  ''' <summary>
  ''' Same 400-byte limit as UpdateCommandData, but the result is shown by colouring the box instead
  ''' of a message: default colour for empty, red for invalid, green for valid.
  ''' </summary>
  Private Function ProcessCommandData(ByVal txtBox As TextBox) As Boolean
    Dim commandData() As Byte = Nothing
    Dim isValid As Boolean = False
    Dim commandString As String = txtBox.Text
    commandData = CommandDataToBytes(commandString)
    If (Not commandData Is Nothing) Then
      If commandData.Length > 400 Then
        commandData = Nothing
      End If
    End If
    If String.IsNullOrEmpty(commandString) Then
      isValid = True
      txtBox.BackColor = Color.FromName("Window")
    Else
      If commandData Is Nothing Then
        isValid = False
        txtBox.BackColor = Color.LightCoral
      Else
        isValid = True
        txtBox.BackColor = Color.LightGreen
      End If
    End If

    Return isValid
  End Function

  Private Sub FormatCommandData(ByVal txtBox As TextBox)
    Dim currentFormat As String
    ' With no format button checked the text is left unchanged.
    If (rbnFormatHex.Checked) Then
      currentFormat = "HEX"
    ElseIf (rbnFormatDecimal.Checked) Then
      currentFormat = "DECIMAL"
    ElseIf (rbnFormatString.Checked) Then
      currentFormat = "STRING"
    Else
      Exit Sub
    End If

    Dim currentCommand As String = txtBox.Text
    Dim currentBytes() As Byte = Nothing
    If currentCommand = "" Then
      'empty string
    Else
      ' Unparseable text is left as typed rather than cleared.
      currentBytes = Drivers.GetInstance.MixList2Bytes(currentCommand, False)
      If (currentBytes Is Nothing) Then
        Exit Sub
      End If
      If (currentFormat = "HEX") Then
        txtBox.Text = Globals.BytesVectorToHex(currentBytes)
      ElseIf (currentFormat = "DECIMAL") Then
        txtBox.Text = Globals.BytesVectorToDecimal(currentBytes)
      ElseIf (currentFormat = "STRING") Then
        txtBox.Text = Globals.BytesVectorToMix(currentBytes)
      End If
    End If
  End Sub
End Class
