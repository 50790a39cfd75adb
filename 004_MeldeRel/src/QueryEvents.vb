''' <summary>
''' A modal dialog that edits the query triggers a MasterController holds for one port and one
''' driver query. The caller sets ActiveMasterController and PortAction before showing it. Load
''' fills the port list and, when PortAction already names a driver, reselects the stored port,
''' driver and query. Choosing a query lists its expected results as checkable items and loads the
''' triggers already stored for that port and query into _triggersList, which restores the checks
''' and options. On OK, each checked result and the no-match and communication-error options become
''' triggers in ActiveMasterController.Triggers, found triggers are edited in place, and unchecked
''' ones are removed.
''' </summary>
Public Class QueryEvents
    Inherits KMain.KDialog


#Region "Ctors"
    Public Sub New()
        InitializeComponent()
    End Sub
#End Region

#Region "Properties"
    ''' <summary>
    ''' Shared by every handler: port and driver changes rewrite its driver fields, query selection
    ''' sets QueryName, and OK attaches it to each trigger it builds.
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

    ''' <summary>
    ''' Must be set before Load; without it Load exits early and the port list stays empty.
    ''' </summary>
    Private _activeMasterController As MasterController = Nothing
    Public Property ActiveMasterController() As MasterController
        Get
            Return _activeMasterController
        End Get
        Set(ByVal value As MasterController)
            _activeMasterController = value
        End Set
    End Property
#End Region

#Region "Members"
    ''' <summary>
    ''' Triggers already stored for the current port and query, refilled on each query selection; OK
    ''' uses it to choose between updating, adding and removing.
    ''' </summary>
    Private _triggersList As New List(Of QueryTrigger)
#End Region

    Private Sub QueryEvents_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' With no controller there are no ports or triggers to edit, so the dialog stays in its
        ' designer state.
        If ActiveMasterController Is Nothing Then
            Exit Sub
        End If

        ' OK stays disabled until ListViewResults_ItemChecked sees at least one checked result.
        OK_Button.ButtonEnabled = False

        'Keep the menu disabled until we set all needed param
        PanelResults.Enabled = False

        ' Stays Nothing for a new query; on the edit path it holds the values to restore.
        Dim oMyPortAction As PortAction = Nothing

        ' Get Query
        If Not String.IsNullOrEmpty(Me.PortAction.DriverManufacturer) Then
            ' Built before InitPorts, because selecting the first port fires
            ' cmbSerialPort_SelectedIndexChanged, which overwrites the driver fields of
            ' _portAction; the stored address, driver and query name are then read from
            ' oMyPortAction.
            oMyPortAction = New PortAction(Me.PortAction)
            InitPorts()
            For Each oGeneralPort As GeneralPort In cmbSerialPort.Items
                ' Ports are matched by address; if none matches, the first port selected by
                ' InitPorts stays selected.
                If (oGeneralPort.PortAddress.Equals(oMyPortAction.PortAddress)) Then
                    cmbSerialPort.SelectedItem = oGeneralPort
                End If
            Next

            Me.lblSerialDriver.BackColor = Globals.ControlColorUserData
            Me.lblSerialDriver.Text = oMyPortAction.DriverModel
            ' The node is built from the stored manufacturer, model and revision rather than the
            ' port's default driver, so a driver picked earlier in the driver browser is restored.
            Dim oDriverTreeNode As New DriverManager.DriverTreeNode(oMyPortAction.DriverManufacturer, oMyPortAction.DriverModel, oMyPortAction.DriverRevision)
            RefreshSerialCommands(oDriverTreeNode)

            For Each oSerialCommand As DriverManager.Query In cmbSerialDriversCommand.Items
                ' Selecting the matching query fires cmbSerialDriversCommand_SelectedIndexChanged,
                ' which lists the results and loads the stored triggers; with no match the results
                ' panel stays disabled.
                If oSerialCommand.QueryName = oMyPortAction.QueryName Then
                    cmbSerialDriversCommand.SelectedItem = oSerialCommand
                End If
            Next
            ' PortAction is replaced last, after the selection events above have finished writing
            ' to the old object.
            Me.PortAction = oMyPortAction

        ' New Query
        Else
            InitPorts()

        End If

    End Sub


    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Try
            Dim resultTooltip As New QueryTrigger
            Dim wasFound As Boolean = False
            'Run on all querys result (items) in list view
            For Each item As ListViewItem In ListViewResults.Items

                resultTooltip = New QueryTrigger
                wasFound = False

                'Check if Trigger already exist, if so set was found to 'true' and attsch the founded trigger
                For Each temptrigger As QueryTrigger In _triggersList
                    ' Communication-error and no-match triggers are excluded by their flags, so
                    ' only regular triggers are matched against a result's list position.
                    If (Not temptrigger.IsCommErr And Not temptrigger.IsNoMatch) AndAlso temptrigger.ResultID = item.Index Then
                        wasFound = True
                        resultTooltip = temptrigger

                    End If

                Next

                'Check if item is checked (if trigger is enabled)
                If item.Checked Then
                    'Update the trigger detailes
                    resultTooltip.ResultID = item.Index
                    ' Frequency, retries and waiting period come from shared controls, so every
                    ' trigger written here gets the same values.
                    resultTooltip.Frequency = ConvertIndexToFrequencyInSeconds(ComboBoxFreq.SelectedIndex)
                    ' Example: query "Status", result "On", port "COM1" gives "Query:Status-On -
                    ' COM1".
                    resultTooltip.Description = "Query:" & cmbSerialDriversCommand.Text & "-" & item.Text & " - " & cmbSerialPort.Text
                    resultTooltip.PortAction = PortAction

                    ' The retries and waiting period are stored on regular triggers too, whether
                    ' or not the communication-error option is checked.
                    resultTooltip.NumRetries = NumericUpDownRetries.Value
                    resultTooltip.WaitPeriod = ConvertIndexToWaitInSeconds(ComboBoxWaitingPeriod.SelectedIndex)
                    resultTooltip.HasCommErr = CheckBoxCommErr.Checked

                    resultTooltip.IsNoMatch = False
                    resultTooltip.IsCommErr = False
                    resultTooltip.HasNoMatch = CheckBoxElseTrigger.Checked
                    'Check if we have text\number\8bit query
                    Dim selectedQuery As DriverManager.Query = DirectCast(cmbSerialDriversCommand.SelectedItem, DriverManager.Query)
                    ' Only a string answer format marks the trigger as a text query; all other
                    ' formats leave IsTextQuery False.
                    resultTooltip.IsTextQuery = selectedQuery.QueryFormat.AnswerFormat = DriverManager.AnswerFormat.String_Answer

                    'If trigger wasn't found, add it to list
                    If Not wasFound Then
                        ' A found trigger was already changed in place above, so only new ones are
                        ' added, which avoids duplicates.
                        ActiveMasterController.Triggers.Add(resultTooltip)
                    End If
                Else
                    'If trigger is disabled, and was previouslly found, remove it
                    If wasFound Then
                        ' Removal uses the object found in _triggersList; unchecked results with
                        ' no stored trigger need no action.
                        ActiveMasterController.Triggers.Remove(resultTooltip)
                    End If
                End If

            Next

            'Else came back
            resultTooltip = New QueryTrigger
            ' The no-match trigger is found by its IsNoMatch flag alone, without a ResultID check.
            wasFound = False
            For Each temptrigger As QueryTrigger In _triggersList
                'Check if Trigger already exist
                If temptrigger.IsNoMatch Then
                    wasFound = True
                    resultTooltip = temptrigger
                End If
            Next

            'This is the ELSE TRIGGER
            If CheckBoxElseTrigger.Checked Then
                'Update the trigger detailes
                resultTooltip.HasCommErr = CheckBoxCommErr.Checked
                resultTooltip.HasNoMatch = True
                resultTooltip.IsNoMatch = True
                ' The no-match and communication-error triggers take the number of queries in the
                ' command list as ResultID, not a result position.
                resultTooltip.ResultID = cmbSerialDriversCommand.Items.Count
                resultTooltip.Frequency = ConvertIndexToFrequencyInSeconds(ComboBoxFreq.SelectedIndex)
                resultTooltip.Description = "Query:" & cmbSerialDriversCommand.Text & "-NoMatch - " & cmbSerialPort.Text
                resultTooltip.NumRetries = NumericUpDownRetries.Value
                resultTooltip.WaitPeriod = ConvertIndexToWaitInSeconds(ComboBoxWaitingPeriod.SelectedIndex)
                resultTooltip.PortAction = PortAction
                If Not wasFound Then
                    ' Built from a fresh QueryTrigger when none was found, so IsCommErr keeps
                    ' whatever value QueryTrigger starts with.
                    ActiveMasterController.Triggers.Add(resultTooltip)
                End If
            Else
                If wasFound Then
                    ' Clearing the checkbox deletes a stored no-match trigger.
                    ActiveMasterController.Triggers.Remove(resultTooltip)
                End If
            End If

            'PortAction_Comm_Err
            resultTooltip = New QueryTrigger
            ' Same find, then update, add or remove pattern as above, keyed on IsCommErr.
            wasFound = False
            For Each temptrigger As QueryTrigger In _triggersList
                'Check if Trigger already exist
                If temptrigger.IsCommErr Then
                    wasFound = True
                    resultTooltip = temptrigger
                End If
            Next

            If (CheckBoxCommErr.Checked) Then
                'Update the trigger detailes
                resultTooltip.HasCommErr = True
                ' Both flags are set explicitly so this trigger cannot also match the no-match or
                ' regular lookups.
                resultTooltip.IsNoMatch = False
                resultTooltip.HasNoMatch = CheckBoxElseTrigger.Checked
                resultTooltip.ResultID = cmbSerialDriversCommand.Items.Count
                resultTooltip.Frequency = ConvertIndexToFrequencyInSeconds(ComboBoxFreq.SelectedIndex)
                resultTooltip.Description = "Query:" & cmbSerialDriversCommand.Text & "-CommErr - " & cmbSerialPort.Text
                resultTooltip.NumRetries = NumericUpDownRetries.Value
                resultTooltip.WaitPeriod = ConvertIndexToWaitInSeconds(ComboBoxWaitingPeriod.SelectedIndex)
                resultTooltip.PortAction = PortAction
                resultTooltip.IsCommErr = True
                If Not wasFound Then
                    ' Added only when no stored communication-error trigger was found.
                    ActiveMasterController.Triggers.Add(resultTooltip)
                End If
            Else
                If wasFound Then
                    ActiveMasterController.Triggers.Remove(resultTooltip)
                End If
            End If

            ' Reached only when every step succeeded; an exception shows the error dialog and
            ' leaves the dialog open, keeping any trigger changes made before the failure.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            KMain.ErrorDialog.ShowDialog("Failed creating Triggers, " & ex.Message, True)
        End Try

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Handles Enter and Escape before the focused control sees them.
    ''' </summary>
    Protected Overloads Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Select Case keyData
            Case Keys.Enter
                If OK_Button.ButtonEnabled Then
                    ' Enter is swallowed even while OK is disabled, so it never reaches the
                    ' focused control.
                    OK_Button_Click(Nothing, Nothing)
                End If
                Return True

            Case Keys.Escape
                Cancel_Button_Click(Nothing, Nothing)
                Return True

            Case Else
                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select
    End Function

    ''' <summary>
    ''' Rebuilds the port list from the controller; only RS-232, Ethernet and RS-485 ports are
    ''' listed.
    ''' </summary>
    Private Sub InitPorts()
        cmbSerialPort.Items.Clear()
        If ActiveMasterController IsNot Nothing Then
            Dim portList As List(Of GeneralPort) = ActiveMasterController.Ports
            For Each iGenPort As GeneralPort In portList
                If TypeOf iGenPort Is Rs232Port Or TypeOf iGenPort Is EthernetPort Or TypeOf iGenPort Is Rs485Port Then
                    cmbSerialPort.Items.Add(iGenPort)
                End If
            Next
            ' Selecting index 0 fires cmbSerialPort_SelectedIndexChanged, which resets the driver
            ' to that port's default.
            If cmbSerialPort.Items.Count > 0 Then cmbSerialPort.SelectedIndex = 0
        End If
    End Sub
#Region "Serial Rs232 Hnadlers"

    ''' <summary>
    ''' Each port change resets PortAction to the port's address and default driver and clears the
    ''' command fields, so no driver from an earlier port carries over.
    ''' </summary>
    Private Sub cmbSerialPort_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSerialPort.SelectedIndexChanged
        Dim portIndex As GeneralPort = DirectCast(cmbSerialPort.SelectedItem, GeneralPort)

        If _portAction Is Nothing OrElse portIndex Is Nothing Then
            Exit Sub
        End If

        ' Stores the result of Clone, not the port's own PortAddress object.
        _portAction.PortAddress = DirectCast(portIndex.PortAddress.Clone(), PortsInfo.PortAddress)
        If portIndex.DriverTreeNode IsNot Nothing Then
            _portAction.DriverManufacturer = portIndex.DriverTreeNode.strVendor
            _portAction.DriverModel = portIndex.DriverTreeNode.strDevice
            _portAction.DriverRevision = portIndex.DriverTreeNode.strRevision
            _portAction.DriversCommandAction = String.Empty
            _portAction.DriversCommandName = String.Empty
            _portAction.DriversCommandGroup = String.Empty
        Else
            _portAction.DriverManufacturer = String.Empty
            _portAction.DriverModel = String.Empty
            _portAction.DriverRevision = String.Empty
            _portAction.DriversCommandAction = String.Empty
            _portAction.DriversCommandName = String.Empty
            _portAction.DriversCommandGroup = String.Empty
        End If

        ' Refreshes the label and rebuilds the query list for the new port.
        RefreshSerialDriver()

    End Sub

    ''' <summary>
    ''' Updates the driver label from _portAction and rebuilds the query list.
    ''' </summary>
    Private Sub RefreshSerialDriver()
        If _portAction Is Nothing Then
            Exit Sub
        End If

        Dim oPort As GeneralPort = CType(cmbSerialPort.SelectedItem, GeneralPort)

        If String.IsNullOrEmpty(_portAction.DriverModel) Then
            ' An empty model marks the label as needing a click to choose a driver.
            Me.lblSerialDriver.BackColor = Globals.ControlColorRequireAttention
            Me.lblSerialDriver.Text = "*** Click To Select Driver ***"
        Else
            Me.lblSerialDriver.BackColor = Globals.ControlColorUserData
            Me.lblSerialDriver.Text = _portAction.DriverModel
            ' Only enabled here; nothing in this class disables it again.
            btnSerialDefaultDriver.Enabled = True
        End If

        ' The query list comes from the port's own driver node, not from the driver fields in
        ' _portAction.
        RefreshSerialCommands(oPort.DriverTreeNode)

    End Sub

    ''' <summary>
    ''' Clears the results and disables OK first, so nothing from the previous driver stays
    ''' checkable.
    ''' </summary>
    Private Sub RefreshSerialCommands(ByVal driver As DriverManager.DriverTreeNode)


        ListViewResults.Items.Clear()
        OK_Button.ButtonEnabled = False

        Me.cmbSerialDriversCommand.Items.Clear()
        If driver IsNot Nothing Then
            If String.IsNullOrEmpty(driver.strDevice) Then
                ' A node without a device or with no revision leaves the command list empty.
                Exit Sub
            End If
            Dim activeRevision As DriverManager.Revision = driver.GetRevision
            If activeRevision Is Nothing Then
                Exit Sub
            End If


            ' Each DriverManager.Query is added as the item itself, so selections can be cast back
            ' with DirectCast.
            For Each iQueryCommand As DriverManager.Query In activeRevision.Queries
                Me.cmbSerialDriversCommand.Items.Add(iQueryCommand)
            Next

        End If
    End Sub


    ''' <summary>
    ''' Lists the selected query's results and restores the state of triggers stored for the current
    ''' port and query.
    ''' </summary>
    Private Sub cmbSerialDriversCommand_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSerialDriversCommand.SelectedIndexChanged

        If cmbSerialDriversCommand.SelectedItem Is Nothing Then
            Exit Sub
        End If
        Dim serialCommand As DriverManager.Query = DirectCast(cmbSerialDriversCommand.SelectedItem, DriverManager.Query)

        'Set new command
        If serialCommand IsNot Nothing Then
            _portAction.QueryName = serialCommand.QueryName
            'Enable the results selection after query was selected
            PanelResults.Enabled = True
            ' The communication-error panel is disabled here and re-enabled only through
            ' CheckBoxCommErr_CheckedChanged when a stored trigger or the user checks the box.
            PanelCommErr.Enabled = False
            ' Cleared before stored triggers are loaded so that a previous query's no-match and
            ' comm-error choices do not carry over.
            CheckBoxElseTrigger.Checked = False
            CheckBoxCommErr.Checked = False
        End If

        'Add Query results to check boxes
        ListViewResults.Items.Clear()

        ' Results with an empty command string are skipped, so a list position can differ from the
        ' result's position in QueryExceptedResult; ResultID stores the list position.
        For Each iExceptedResult As DriverManager.ExceptedResult In serialCommand.QueryExceptedResult

            If Not String.IsNullOrEmpty(iExceptedResult._commandString) Then
                ListViewResults.Items.Add(iExceptedResult._statusKey)
            End If

        Next

        'Get the list of triggers according to the port action
        ActiveMasterController.Triggers.GetQueryTriggersByPortAndName(Me.PortAction.PortAddress, Me.PortAction.QueryName, _triggersList)

        ' With no stored triggers the checks stay cleared; otherwise frequency comes from the
        ' first trigger, all of which OK saves with the same value.
        If _triggersList.Count = 0 Then
            CheckBoxCommErr.Checked = False
            Exit Sub
        Else
            ' Example: a stored frequency of 120 seconds selects index 3; an unlisted value
            ' selects index 0, which is 30 seconds.
            ComboBoxFreq.SelectedIndex = ConvertFrequencyInSecondsToIndex(_triggersList(0).Frequency)
        End If

        'Look for all tooltips of current port and command
        For Each triggerItem As QueryTrigger In _triggersList

            'If Tooltip is 'Comm_Err'
            If triggerItem.IsCommErr Then

                'Check checBox and enable its panel
                CheckBoxCommErr.Checked = True

                'Retrieve Parms from tooltip 
                NumericUpDownRetries.Value = triggerItem.NumRetries
                ' Retries and waiting period are restored only from the communication-error
                ' trigger.
                ComboBoxWaitingPeriod.SelectedIndex = ConvertWaitInSecondsToIndex(triggerItem.WaitPeriod)

            ElseIf triggerItem.IsNoMatch Then
                ' Checking the list item below fires ListViewResults_ItemChecked, which enables
                ' OK; the range check skips triggers whose position no longer exists in the list.
                CheckBoxElseTrigger.Checked = True
            ElseIf triggerItem.ResultID < ListViewResults.Items.Count Then
                'Tooglle item cehckBox to be true
                ListViewResults.Items(triggerItem.ResultID).Checked = True
            End If
        Next


    End Sub

    ''' <summary>
    ''' Reverse of ConvertIndexToWaitInSeconds; an unlisted value reaches End Function, so the
    ''' function returns 0, the 1-second index.
    ''' </summary>
    Private Function ConvertWaitInSecondsToIndex(ByVal sec As Integer) As Integer
        Select Case sec
            Case 1
                Return 0
            Case 3
                Return 1
            Case 5
                Return 2
            Case 10
                Return 3
            Case 60
                Return 4
        End Select
    End Function
    ''' <summary>
    ''' Maps indexes 0 to 4 to 1, 3, 5, 10 and 60 seconds; any other index, such as -1 for no
    ''' selection, yields 0.
    ''' </summary>
    Private Function ConvertIndexToWaitInSeconds(ByVal index As Integer) As Integer
        Select Case index
            Case 0
                Return 1
            Case 1
                Return 3
            Case 2
                Return 5
            Case 3
                Return 10
            Case 4
                Return 60
        End Select

    End Function
    ''' <summary>
    ''' Reverse of ConvertIndexToFrequencyInSeconds; unlisted values return 0, which maps back to 30
    ''' seconds.
    ''' </summary>
    Private Function ConvertFrequencyInSecondsToIndex(ByVal sec As Integer) As Integer
        Select Case sec
            Case 30
                Return 0
            Case 60
                Return 1
            Case 90
                Return 2
            Case 120
                Return 3
            Case 300
                Return 4
            Case 600
                Return 5
        End Select
    End Function
    ''' <summary>
    ''' Maps indexes 0 to 5 to 30, 60, 90, 120, 300 and 600 seconds.
    ''' </summary>
    Private Function ConvertIndexToFrequencyInSeconds(ByVal index As Integer) As Integer
        Select Case index
            Case 0
                Return 30
            Case 1
                Return 60
            Case 2
                Return 90
            Case 3
                Return 120
            Case 4
                Return 300
            Case 5
                Return 600
        End Select
        ' Any other index, including -1 for no selection, falls back to 60 seconds.
        Return 60
    End Function
    Private Sub btnSerialDefaultDriver_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSerialDefaultDriver.Click
        ResetToDefaultDriver()
    End Sub

    ''' <summary>
    ''' Same reset as a port change: restores the selected port's own driver and clears the command
    ''' fields.
    ''' </summary>
    Private Sub ResetToDefaultDriver()
        Dim genPort As GeneralPort = Nothing
        genPort = CType(cmbSerialPort.SelectedItem, GeneralPort)

        If _portAction Is Nothing OrElse genPort Is Nothing Then
            Exit Sub
        End If

        _portAction.PortAddress = DirectCast(genPort.PortAddress.Clone(), PortsInfo.PortAddress)
        If genPort.DriverTreeNode IsNot Nothing Then
            _portAction.DriverManufacturer = genPort.DriverTreeNode.strVendor
            _portAction.DriverModel = genPort.DriverTreeNode.strDevice
            _portAction.DriverRevision = genPort.DriverTreeNode.strRevision
            _portAction.DriversCommandAction = String.Empty
            _portAction.DriversCommandName = String.Empty
            _portAction.DriversCommandGroup = String.Empty
        Else
            _portAction.DriverManufacturer = String.Empty
            _portAction.DriverModel = String.Empty
            _portAction.DriverRevision = String.Empty
            _portAction.DriversCommandAction = String.Empty
            _portAction.DriversCommandName = String.Empty
            _portAction.DriversCommandGroup = String.Empty
        End If

        RefreshSerialDriver()
    End Sub
    Private Sub lblSerialDriver_Click(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lblSerialDriver.Click
        ' Only a left click opens the driver browser.
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        BrowseDriversForScriptAction()
    End Sub

    ''' <summary>
    ''' Lets the user replace the port's default driver with one picked from the driver tree at
    ''' revision level.
    ''' </summary>
    Private Sub BrowseDriversForScriptAction()
        Dim selectedDriver As DriverManager.DriverTreeNode

        Dim genPort As GeneralPort = CType(cmbSerialPort.SelectedItem, GeneralPort)

        If genPort Is Nothing Then
            Exit Sub
        End If

        Dim newDriverDlg As New DriverManager.DriversTreeDlg

        ' The IR flags depend on the port type; because And evaluates both sides,
        ' GetSelectedDriver is called even when the dialog is cancelled.
        If newDriverDlg.ShowDialog(genPort.DriverTreeNode, False, DriverManager.DriversTreeDlg.DriverLevels.Revision, genPort.PortType = PortsInfo.PortType.IR, Not genPort.PortType = PortsInfo.PortType.IR, False) = Windows.Forms.DialogResult.OK And Not newDriverDlg.GetSelectedDriver() Is Nothing Then
            selectedDriver = newDriverDlg.GetSelectedDriver()
            _portAction.DriverManufacturer = selectedDriver.strVendor
            _portAction.DriverModel = selectedDriver.strDevice
            _portAction.DriverRevision = selectedDriver.strRevision
            _portAction.DriversCommandAction = String.Empty
            _portAction.DriversCommandName = String.Empty
            _portAction.DriversCommandGroup = String.Empty
            Me.lblSerialDriver.BackColor = Globals.ControlColorUserData
            Me.lblSerialDriver.Text = _portAction.DriverModel

            ' Rebuilding the commands clears the results and disables OK until a query and result
            ' are chosen again.
            RefreshSerialCommands(selectedDriver)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' OK is enabled only while at least one result is checked; the no-match and
    ''' communication-error options alone do not enable it.
    ''' </summary>
    Private Sub ListViewResults_ItemChecked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles ListViewResults.ItemChecked
        Dim enableOkButton As Boolean = False

        'Check if  is at list one result for query is enable
        For Each item As ListViewItem In ListViewResults.Items
            If item.Checked Then
                enableOkButton = True
            End If
        Next

        'Enable OK button only if some results are defined
        If enableOkButton Then
            OK_Button.ButtonEnabled = True
        Else
            OK_Button.ButtonEnabled = False
        End If
    End Sub

    ''' <summary>
    ''' The retries and waiting-period panel is enabled only while the communication-error option is
    ''' checked.
    ''' </summary>
    Private Sub CheckBoxCommErr_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxCommErr.CheckedChanged
        If CheckBoxCommErr.Checked Then
            PanelCommErr.Enabled = True
        Else
            PanelCommErr.Enabled = False
        End If
    End Sub

    Private Sub ComboBoxWaitingPeriod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxWaitingPeriod.SelectedIndexChanged
        ' Example: waiting 10 seconds (index 3) with 3 retries is 30, which is not less than a
        ' 30-second frequency (index 0), so the choice is rejected and reset to 1 second. The
        ' check runs only when the waiting period changes.
        If ConvertIndexToWaitInSeconds(ComboBoxWaitingPeriod.SelectedIndex) * NumericUpDownRetries.Value >= ConvertIndexToFrequencyInSeconds(ComboBoxFreq.SelectedIndex) Then
            KMain.MessageDialog.ShowDialog(Me, "Illegal Waiting Period", "Waiting Period times Retries must be smaller than Frequency.", KMain.MessageDialog.Buttons.OK, False)
            ComboBoxWaitingPeriod.SelectedIndex = 0
        End If
    End Sub
End Class
