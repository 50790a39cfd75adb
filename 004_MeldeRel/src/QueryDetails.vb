''' <summary>
''' A dialog that edits one Query object taken from the owning form's Tag. On load it copies the
''' query's command, answer format, expected-result table and alerts into the controls. Apply and OK
''' validate the controls, write them back into the same object, and then rebuild its serialized
''' strings through generateQueryString, getExpectedResultKdrString and getGeneralSettingsKdrString.
''' currentQuery must be set before LoadQuery runs, because RefreshData and several handlers read
''' it. Cells of the 15-row expected-result list are edited through txtResultName, txtCommandData
''' and cmbStatus, which a mouse click places over the clicked cell.
''' </summary>
Public Class QueryDetails
#Region "Local Variables"
    ''' <summary>
    ''' The query being edited; Load assigns it before LoadQuery, and UpdateQuery and the alerts
    ''' checkbox handler write their changes straight into it.
    ''' </summary>
    Dim currentQuery As Query
    ''' <summary>
    ''' False only while FormatCommandData rewrites a text box, so the TextChanged handlers do not
    ''' uncheck the format radio button that caused the rewrite.
    ''' </summary>
    Dim isUserInput As Boolean = True
    ''' <summary>
    ''' Holds the outcome of the last ProcessCommandData call, which also returns it.
    ''' </summary>
    Dim isValid As Boolean
#End Region


#Region "Form Methodes"

    '-------------------------------------------------------------------------------------------------------------
    Private Sub QueryDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' With all three buttons unchecked, FormatCommandData leaves text as typed until LoadQuery
        ' checks rbnFormatString, which then converts the loaded command and table cells to string
        ' notation.
        rbnFormatDecimal.Checked = False
        rbnFormatHex.Checked = False
        rbnFormatString.Checked = False

        ' Requires the form to be shown with an owner whose Tag holds the Query to edit.
        Dim foobao As Query = Owner.Tag

        currentQuery = foobao

        ' Runs after currentQuery is assigned, because RefreshData inside LoadQuery reads
        ' currentQuery.QueryFormat.
        LoadQuery(foobao)

        tabQueryDetails.SelectedTab = TabPage1

    End Sub
    '-------------------------------------------------------------------------------------------------------------
    Private Sub LoadQuery(ByVal queryToLoad As Query)
        ' Moves the alerts group onto the alerts tab page at load time.
        tabAlerts.Controls.Add(grpAlerts)
        ' Clears and refills the combo box lists before any of them is given a selection from the
        ' query.
        RefreshData()



        If txtQueryCmd.Text = "" Then

            grpExpectedResult.Enabled = False
            grpQueryFormat.Enabled = False
            chbxAlertsEnabled.Enabled = False
            chbxAlertsEnabled.Checked = False


        Else
            grpExpectedResult.Enabled = True
            grpQueryFormat.Enabled = True
            chbxAlertsEnabled.Enabled = True


        End If

        cmbStatus.Items.Clear()
        ' Each Status value is wrapped in a CommandStatus, and its display text is what gets
        ' copied into column 2 of the list.
        For Each value As Status In [Enum].GetValues(GetType(Status))
            cmbStatus.Items.Add(New CommandStatus(value))
        Next

        txtResultName.Visible = False
        txtCommandData.Visible = False
        cmbStatus.Visible = False
        'Build empty list
        lstviewQueryTable.Items.Clear()
        ' Builds a fixed table of 15 rows with three columns: result name, command data and
        ' status.
        For count As Integer = 0 To 14
            Dim setupTimesBar As New ListViewItem("")
            setupTimesBar.SubItems.Add("")
            setupTimesBar.SubItems.Add("")
            lstviewQueryTable.Items.Add(setupTimesBar)
        Next

        'Fill the empty list with values
        For count As Integer = 0 To 14
            lstviewQueryTable.Items(count).Text = queryToLoad.QueryExceptedResult(count)._statusKey

            lstviewQueryTable.Items(count).SubItems(1).Text = queryToLoad.QueryExceptedResult(count)._commandString
            lstviewQueryTable.Items(count).SubItems(2).Text = queryToLoad.QueryExceptedResult(count)._CommandStatus.ToString

        Next
        ' Power queries fix the names of the first two rows; lstviewQueryTable_MouseClick refuses
        ' to edit the name of rows 0 and 1 for this type.
        If queryToLoad.QueryType = QueryType.POWER Then
            lstviewQueryTable.Items(0).SubItems(0).Text = "On"
            lstviewQueryTable.Items(1).SubItems(0).Text = "Stby"
            grpExpectedResult.Visible = True
            lblLampAlertsHelp.Visible = False
            lblLampAlertsHelp.Location = New Point(1, 1)
            lblPowerAlertsHelp.Visible = True
            grpAlerts.Visible = False
        ElseIf queryToLoad.QueryType = QueryType.LAMP_HOUR Then
            lblLampAlertsHelp.Visible = True
            lblPowerAlertsHelp.Visible = False
            grpExpectedResult.Visible = False
            grpAlerts.Visible = True

            ' The alert list is read as warning at index 0 and critical at index 1, the order
            ' UpdateQuery builds it in; with fewer than two entries the alerts are turned off.
            If Not queryToLoad.Alerts Is Nothing Then
                If queryToLoad.Alerts.Count > 1 Then


                    txtWarningAlerts.Text = queryToLoad.Alerts.Item(0)._value
                    txtCriticalAlerts.Text = queryToLoad.Alerts.Item(1)._value


                Else
                    queryToLoad._isAlertsEnabled = False
                    chbxAlertsEnabled.Checked = False
                End If
            Else
                queryToLoad._isAlertsEnabled = False
                chbxAlertsEnabled.Checked = False
            End If
        Else

            grpAlerts.Visible = True
            lblLampAlertsHelp.Visible = False
            lblPowerAlertsHelp.Visible = False
            grpExpectedResult.Visible = True
            ' Rows loaded above are kept for query types other than POWER and LAMP_HOUR.
            tabAlerts.Show()
        End If
        txtMaxLampHour.Text = queryToLoad._maxLampHour

        lblQueryName.Text = queryToLoad.QueryName
        txtQueryCmd.Text = queryToLoad.QueryCommand

        txtStopValue.Text = queryToLoad.QueryFormat.StopValue
        ' NumericUpDown raises an exception if the value is outside its Minimum and Maximum.
        numBeginByte.Value = CDec(queryToLoad.QueryFormat.Begin)

        ' FindStringExact returns -1 when no item matches, which clears the selection. Setting the
        ' index raises cmbxAnswFormat_SelectedIndexChanged, which rebuilds cmbxEndianType and
        ' selects its first item. For this reason the endian or bit choice is set after this line.
        cmbxAnswFormat.SelectedIndex = cmbxAnswFormat.FindStringExact(queryToLoad.QueryFormat.AnswerFormat.ToString)
        If queryToLoad.QueryFormat.AnswerFormat = AnswerFormat.BIT Then
            ' For the BIT format the endian combo lists bit numbers 0 to 7, so the stored bit
            ' number is put in as text.
            cmbxEndianType.Text = queryToLoad.QueryFormat._bitNum
        Else
            cmbxEndianType.SelectedIndex = cmbxEndianType.FindStringExact(queryToLoad.QueryFormat.EndianType.ToString)
        End If
        cmbxResponseUnits.SelectedIndex = cmbxResponseUnits.FindStringExact(queryToLoad.QueryFormat.ResponseUnits.ToString)
        cmbxStop.SelectedIndex = cmbxStop.FindStringExact(queryToLoad.QueryFormat.StopF.ToString)

        ' Time-out and polling time are shared members read through the class, not per query.
        txtTimeOut.Text = Query._timeOut
        txtQueryPolingTime.Text = Query._polingTime


        chbxAlertsEnabled.Checked = queryToLoad._isAlertsEnabled
        ' Checking this button raises rbnFormatHex_CheckedChanged, which converts the command box
        ' and the table cells to string notation.
        rbnFormatString.Checked = True


        If chbxAlertsEnabled.Checked = True Then
            grpAlerts.Enabled = True
            currentQuery._isAlertsEnabled = True
            lblLampAlertsHelp.Enabled = True
            lblPowerAlertsHelp.Enabled = True
        Else
            grpAlerts.Enabled = False
            currentQuery._isAlertsEnabled = False
            lblLampAlertsHelp.Enabled = False
            lblPowerAlertsHelp.Enabled = False
        End If

    End Sub
    '-------------------------------------------------------------------------------------------------------------
    Private Sub RefreshData()
        ' Clears every list and text before refilling, so repeated loads do not duplicate items.
        cmbxStop.Items.Clear()
        cmbxAnswFormat.Items.Clear()
        cmbxEndianType.Items.Clear()
        cmbxResponseUnits.Items.Clear()
        numBeginByte.Value = 0
        cmbxAnswFormat.Text = ""
        cmbxEndianType.Text = ""
        cmbxResponseUnits.Text = ""
        cmbxStop.Text = ""
        txtStopValue.Text = ""
        lblQueryName.Text = ""
        txtCriticalAlerts.Text = ""
        txtWarningAlerts.Text = ""

        For Each value As StopFiled In [Enum].GetValues(GetType(StopFiled))
            cmbxStop.Items.Add(value)
        Next
        For Each value As AnswerFormat In [Enum].GetValues(GetType(AnswerFormat))
            cmbxAnswFormat.Items.Add(value)
        Next


        ' The endian combo doubles as a bit selector: bit numbers 0 to 7 for the BIT format, and
        ' the endian enum values otherwise.
        If currentQuery.QueryFormat.AnswerFormat = AnswerFormat.BIT Then
            For response As Integer = 0 To 7
                cmbxEndianType.Items.Add(response)
            Next
        Else
            For Each value As EndainType In [Enum].GetValues(GetType(EndainType))
                cmbxEndianType.Items.Add(value)
            Next
        End If

        For Each value As ResponseUnits In [Enum].GetValues(GetType(ResponseUnits))
            cmbxResponseUnits.Items.Add(value)
        Next

    End Sub

    '-------------------------------------------------------------------------------------------------------------
    Private Sub btnApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApply.Click
        UpdateQuery()
    End Sub
    '-------------------------------------------------------------------------------------------------------------
    Private Function UpdateQuery() As Boolean
        ' On failure CheackData has already shown a message, and nothing is written to the query.
        If Not CheackData() Then

            Return False
        End If


        ' For lamp-hour queries the alert list is replaced with exactly two entries, warning first
        ' and critical second. A blank field turns alerts off instead; CheackData already rejects
        ' blanks while the checkbox is checked.
        If currentQuery.QueryType = QueryType.LAMP_HOUR Then

            If txtWarningAlerts.Text = "" Or txtCriticalAlerts.Text = "" Then

                currentQuery._isAlertsEnabled = False

            Else
                Dim WarningAlert As Alerts
                WarningAlert._sevirity = AlertsSevirity.WARNING
                WarningAlert._value = txtWarningAlerts.Text

                Dim CriticalAlert As Alerts
                CriticalAlert._sevirity = AlertsSevirity.CRITICAL
                CriticalAlert._value = txtCriticalAlerts.Text


                currentQuery.Alerts = New List(Of Alerts)
                currentQuery.Alerts.Add(WarningAlert)
                currentQuery.Alerts.Add(CriticalAlert)


                currentQuery._isAlertsEnabled = chbxAlertsEnabled.Checked

            End If

        Else


            currentQuery._isAlertsEnabled = chbxAlertsEnabled.Checked

        End If


        currentQuery.QueryName = lblQueryName.Text

        currentQuery.QueryCommand = txtQueryCmd.Text

        ' Copies the rows back by index, so this assumes the array has no more entries than the 15
        ' list rows.
        For count As Integer = 0 To currentQuery.QueryExceptedResult.Length - 1

            currentQuery.QueryExceptedResult(count)._statusKey = Me.lstviewQueryTable.Items(count).Text
            currentQuery.QueryExceptedResult(count)._commandString = Me.lstviewQueryTable.Items(count).SubItems(1).Text
            ' The status is rebuilt from the display text of column 2, which is the text of a
            ' CommandStatus picked in cmbStatus.
            currentQuery.QueryExceptedResult(count)._CommandStatus = New CommandStatus(Me.lstviewQueryTable.Items(count).SubItems(2).Text)


        Next
        currentQuery._maxLampHour = txtMaxLampHour.Text
        currentQuery.QueryFormat.Begin = numBeginByte.Value
        ' The casts take whatever items are selected; the combo boxes hold enum values, except the
        ' endian combo, which holds Integers in BIT mode.
        currentQuery.QueryFormat.StopF = CType(cmbxStop.SelectedItem, StopFiled)
        currentQuery.QueryFormat.StopValue = txtStopValue.Text
        currentQuery.QueryFormat.AnswerFormat = CType(cmbxAnswFormat.SelectedItem, AnswerFormat)

        If currentQuery.QueryFormat.AnswerFormat = AnswerFormat.BIT Then
            ' In BIT mode the selected item is an Integer from 0 to 7.
            currentQuery.QueryFormat._bitNum = cmbxEndianType.SelectedItem
        Else
            currentQuery.QueryFormat.EndianType = CType(cmbxEndianType.SelectedItem, EndainType)
        End If
        currentQuery.QueryFormat.ResponseUnits = cmbxResponseUnits.SelectedItem
        ' generateQueryString also writes back into QueryFormat: an empty StopValue becomes "0"
        ' and, for BIT, _bitNum is taken from cmbxEndianType.Text.
        currentQuery.QueryFormat._kdrString = generateQueryString(currentQuery.QueryFormat)
        ' Array overload; it yields entries only for POWER queries.
        currentQuery._queryExpectedResultKdrString = getExpectedResultKdrString(currentQuery, currentQuery.QueryExceptedResult)

        currentQuery._queryGeneralSettingsKdrString = getGeneralSettingsKdrString(currentQuery)

        ' Every successful apply sets the shared polling time and time-out to 30 and 5, whatever
        ' the text boxes show.
        Query._polingTime = 30
        Query._timeOut = 5


        Return True


    End Function
    '-------------------------------------------------------------------------------------------------------------
    Public Function getGeneralSettingsKdrString(ByVal currentQ As Query) As String
        ' For example, _maxLampHour 2000 gives "[GENERAL_SETTINGS]", CRLF, "Max Lamp Hour=2000",
        ' CRLF.
        Dim result As String = "[GENERAL_SETTINGS]" & vbCrLf
        result += "Max Lamp Hour=" & currentQ._maxLampHour & vbCrLf
        Return result
    End Function
    '-------------------------------------------------------------------------------------------------------------
    Public Function getExpectedResultKdrString(ByVal currentQ As Query, ByVal exResult() As ExceptedResult) As String
        Dim iterator As Integer = 0
        Dim expectedResultCmdString As String = "ExpectedResult;{;"
        Dim expectedResult As String = ""
        ' Only POWER queries emit entries; any other type ends with an empty result and returns
        ' String.Empty.
        If currentQ.QueryType = QueryType.POWER Then
            For i As Integer = 0 To exResult.Length - 1
                Dim curResult As ExceptedResult = exResult(i)

                ' A row counts only when it has both a name and command data. It adds
                ' "ShortName,key=decimal bytes;", so a row "On" whose status short name is S and
                ' whose decimal data is D gives "S,On=D;".
                If exResult(i)._statusKey <> "" Then
                    If exResult(i)._commandString <> "" Then
                        Dim statusCode As String = exResult(i)._CommandStatus.ShortName
                        expectedResult += statusCode & "," & exResult(i)._statusKey & "=" & CommandDataStringInDec(exResult(i)._commandString) & ";"
                    End If

                End If

            Next
        End If
        ' The result is wrapped as "ExpectedResult;{;" + entries + "};" + CRLF. When nothing
        ' qualifies, an empty string is returned, so no empty section is written.
        If expectedResult <> "" Then
            expectedResult = expectedResultCmdString & expectedResult & "};" & vbCrLf
        Else
            Return String.Empty
        End If
        Return expectedResult
    End Function
    ''' <summary>
    ''' As above for the results that query triggers use; a ResultID is the position among the
    ''' results that have a command string, as QueryEvents lists them.
    ''' </summary>
    Public Function getExpectedResultKdrString(ByVal currentQ As Query, ByVal resultIds As List(Of Integer)) As String
        ' Example: if only rows 0 and 2 have command strings, listed is [row0, row2]; ids [1, 5]
        ' keep id 1, which maps to row 2, and silently drop 5 as out of range.
        Dim listed = currentQ.QueryExceptedResult.Where(Function(r) Not String.IsNullOrEmpty(r._commandString)).ToArray()
        Return getExpectedResultKdrString(currentQ, resultIds.Where(Function(i) i >= 0 And i < listed.Length).Select(Function(i) listed(i)).ToArray())
    End Function
    '-------------------------------------------------------------------------------------------------------------
    Public Function generateQueryString(ByVal _queryFormat As QueryFormat) As String

        ' Builds Begin,"stop",stopValue,"answer",bit or "endian","units". For example, Begin 2,
        ' BY_LENGTH, stop value 4, BINARY_HEX, LITTLE_ENDIAN, HOUR gives 2,"L",4,"B","L","H".
        Dim result As String = _queryFormat.Begin & ","

        Select Case _queryFormat.StopF
            Case Global.MeldeRel.StopFiled.BY_CHAR
                result += """C"""
            Case Global.MeldeRel.StopFiled.BY_LENGTH
                result += """L"""
            Case Global.MeldeRel.StopFiled.END_OF_RES
                result += """E"""
        End Select

        ' An empty stop value is written as 0 and also stored back into the passed format object.
        If _queryFormat.StopValue = "" Then
            _queryFormat.StopValue = "0"
        End If

        result += "," & _queryFormat.StopValue & ","

        Select Case _queryFormat.AnswerFormat
            Case Global.MeldeRel.AnswerFormat.ASCII
                result += """A"","
            Case Global.MeldeRel.AnswerFormat.BINARY_HEX
                result += """B"","
            Case Global.MeldeRel.AnswerFormat.BIT
                result += """T"","
            Case Global.MeldeRel.AnswerFormat.ASCII_BASE_16
                result += """H"","
        End Select

        If _queryFormat.AnswerFormat = AnswerFormat.BIT Then
            ' The bit number comes from the form's endian combo, not from the passed format, so
            ' the result depends on the current control state; it is written unquoted, for example
            ' 5, for bit 5.
            _queryFormat._bitNum = cmbxEndianType.Text
            result += _queryFormat._bitNum & ","

        Else
            Select Case _queryFormat.EndianType
                Case Global.MeldeRel.EndainType.BIG_ENDIAN
                    result += """B"","
                Case Global.MeldeRel.EndainType.LITTLE_ENDIAN
                    result += """L"","
            End Select
        End If

        Select Case _queryFormat.ResponseUnits
            Case Global.MeldeRel.ResponseUnits.HOUR
                result += """H"""

            Case Global.MeldeRel.ResponseUnits.MINUTES
                result += """M"""
            Case Global.MeldeRel.ResponseUnits.SECONDS
                result += """S"""
            Case Global.MeldeRel.ResponseUnits.NONE
                result += """N"""
            Case Global.MeldeRel.ResponseUnits.USE_LOOKUP_TABLE
                result += """T"""
        End Select

        Return result

    End Function
    '-------------------------------------------------------------------------------------------------------------
    Private Function CheackData() As Boolean

        ' Relies on ProcessCommandData having colored the box LightCoral when its text could not
        ' be parsed into bytes.
        If txtQueryCmd.BackColor = Color.LightCoral Then
            MsgBox("Wrong data in query command field, please enter a valid value. ")

            Return False


        End If

        If txtStopValue.BackColor = Color.LightCoral Then
            MsgBox("Wrong data in stop value field, please enter a valid value. ")

            Return False

        End If
        ' Lamp-hour queries with alerts enabled need the warning, critical and maximum lamp hour
        ' fields all filled.
        If chbxAlertsEnabled.Checked And currentQuery.QueryType = QueryType.LAMP_HOUR Then
            If txtWarningAlerts.Text = "" Then
                MsgBox("Please fill all the alert details(Warning field is empty)")

                Return False

            End If
            If txtCriticalAlerts.Text = "" Then
                MsgBox("Please fill all the alert details(Critical field is empty)")

                Return False

            End If


            If txtMaxLampHour.Text = "" Then
                MsgBox("Please fill all the alert details(Max lamp hour field is empty)")

                Return False

            End If
        Else
            ' For any other case, a lookup-table response with a command needs at least one row
            ' that has both a name and command data. The "TABLE" test matches the USE_LOOKUP_TABLE
            ' name shown in the combo.
            If cmbxResponseUnits.Text.Contains("TABLE") And txtQueryCmd.Text <> "" Then

                Dim hasDetails As Boolean = False

                For Each List_Item As ListViewItem In lstviewQueryTable.Items
                    If List_Item.Text.Length > 0 And List_Item.SubItems(1).Text.Length > 0 Then

                        hasDetails = True
                    End If

                Next
                If hasDetails = False Then

                    MsgBox("Please fill at least one expected result field.")

                    Return False

                End If
            End If
        End If

        Return True


    End Function
    '-------------------------------------------------------------------------------------------------------------
    Private Sub txtStopValue_KeyPressed(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtStopValue.KeyPress
        ' Keys are rejected by default. While the stop field is BY_LENGTH, only characters between
        ' "0" and "9" (Hex(0) and Hex(9)) and backspace (ASCII 8) are let through; otherwise every
        ' key is allowed.
        e.Handled = True

        Dim bytes As Byte() = System.Text.Encoding.ASCII.GetBytes(CStr(e.KeyChar))
        If cmbxStop.SelectedItem = StopFiled.BY_LENGTH Then

            If (CStr(e.KeyChar) >= Hex(0) And CStr(e.KeyChar) <= Hex(9)) Or (bytes(0) = 8) Then e.Handled = False
        Else
            e.Handled = False
        End If

    End Sub
    '-------------------------------------------------------------------------------------------------------------
    Private Sub cmbxAnswFormat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbxAnswFormat.SelectedIndexChanged
        ' Hides Panel1, as the other format-change handlers also do.
        Panel1.Visible = False
        cmbxEndianType.Items.Clear()
        ' Rebuilds the endian combo to match the new format. Selecting index 0 sets a default, but
        ' it also replaces whatever was selected before.
        If Not (cmbxAnswFormat.SelectedItem = AnswerFormat.BIT) Then
            For Each value As EndainType In [Enum].GetValues(GetType(EndainType))
                cmbxEndianType.Items.Add(value)
            Next
        Else
            For response As Integer = 0 To 7
                cmbxEndianType.Items.Add(response)
            Next
        End If
        cmbxEndianType.SelectedIndex = 0

    End Sub
    '-------------------------------------------------------------------------------------------------------------
    Private Sub txtQueryCmd_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQueryCmd.TextChanged
        ' Typing clears the format buttons so the text is not reconverted, while a programmatic
        ' rewrite (isUserInput False) keeps the current choice.
        If isUserInput Then
            rbnFormatDecimal.Checked = False
            rbnFormatHex.Checked = False
            rbnFormatString.Checked = False
        End If

        If txtQueryCmd.Text = "" Then
            grpExpectedResult.Enabled = False
            grpQueryFormat.Enabled = False
            chbxAlertsEnabled.Checked = False
            chbxAlertsEnabled.Enabled = False

        Else
            grpExpectedResult.Enabled = True
            grpQueryFormat.Enabled = True
            chbxAlertsEnabled.Enabled = True

        End If

        ' sender is the command text box, so this parses and colors it.
        ProcessCommandData(sender)
        btnApply.Enabled = True
    End Sub
    '-------------------------------------------------------------------------------------------------------------
    Private Function ProcessCommandData(ByVal txtBox As TextBox) As Boolean
        Dim cmdBytes As Byte() = Nothing
        isValid = False
        Dim strInputFromUser As String = txtBox.Text
        lblInfo.Text = ""
        lblInfo.Visible = False


        cmdBytes = CommandDataToBytes(strInputFromUser)

        If Not cmdBytes Is Nothing Then
            ' A text box whose name contains "Stop" must parse to a single byte; other boxes are
            ' limited to 400 bytes. A longer result counts as unparseable.
            If txtBox.Name.Contains("Stop") Then
                If cmdBytes.Length > 1 Then
                    lblInfo.Visible = True
                    lblInfo.Text = "Stop value should be one char only."
                    cmdBytes = Nothing
                End If
            ElseIf cmdBytes.Length > 400 Then
                cmdBytes = Nothing
            End If
        End If
        ' May rewrite txtBox.Text into the chosen notation; this raises TextChanged again with
        ' isUserInput False.
        FormatCommandData(txtBox)


        ' Empty input is valid and shown in the default window color. Unparseable or too-long
        ' input is LightCoral, which CheackData rejects. Anything else is LightGreen.
        If String.IsNullOrEmpty(strInputFromUser) Then
            isValid = True
            txtBox.BackColor = Color.FromName("Window")
        ElseIf cmdBytes Is Nothing Then
            If txtBox.Name.Contains("Stop") Then
                lblInfo.Visible = True
                lblInfo.Text = "Stop value should be one char only."
            End If

            isValid = False
            txtBox.BackColor = Color.LightCoral
        Else
            isValid = True
            txtBox.BackColor = Color.LightGreen
        End If
        Return isValid
    End Function

    '-------------------------------------------------------------------------------------------------------------
    Public Function CommandDataStringInDec(ByVal commandStr As String, Optional ByVal numbersAreHex As Boolean = False) As String
        ' Parses the mixed notation into bytes with Drivers.MixList2Bytes and returns them as
        ' decimal text; the expected-result string uses this form.
        Return BytesVectorToDecimal(Drivers.GetInstance.MixList2Bytes(commandStr, numbersAreHex))
    End Function
    '-------------------------------------------------------------------------------------------------------------
    Private Function CommandDataToBytes(ByVal commandStr As String) As Byte()


        ' Nothing is returned when the text cannot be parsed, and callers treat that as invalid
        ' input.
        Dim data As Byte() = Drivers.GetInstance.MixList2Bytes(commandStr, False)
        Return data
    End Function
    '-------------------------------------------------------------------------------------------------------------
    Private Sub FormatCommandData(ByVal txtBox As TextBox)

        Dim formatType As String
        ' The first checked button picks the target notation; with none checked the text is left
        ' as typed.
        If rbnFormatHex.Checked Then
            formatType = "HEX"
        ElseIf rbnFormatDecimal.Checked Then
            formatType = "DECIMAL"
        ElseIf rbnFormatString.Checked Then
            formatType = "STRING"
        Else
            Exit Sub
        End If

        Dim alreadyExistText As String = txtBox.Text
        Dim data As Byte() = Nothing
        ' Empty or unparseable text is left unchanged, so invalid input is never replaced.
        If alreadyExistText = "" Then
            Exit Sub
        Else
            data = Drivers.GetInstance.MixList2Bytes(alreadyExistText, False)
            If data Is Nothing Then
                'don't change original text
                Exit Sub
            Else
                'change the text to required format
                isUserInput = False
                ' isUserInput was set to False above so that the TextChanged handler raised by
                ' this rewrite keeps the radio selection.
                If formatType = "HEX" Then
                    txtBox.Text = BytesVectorToHex(data)
                ElseIf formatType = "DECIMAL" Then
                    txtBox.Text = BytesVectorToDecimal(data)
                ElseIf formatType = "STRING" Then
                    txtBox.Text = BytesVectorToMix(data)
                End If
                isUserInput = True

            End If
        End If

    End Sub
    '-------------------------------------------------------------------------------------------------------------
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The form closes only when validation passed and the query was updated; otherwise it
        ' stays open after the message.
        If UpdateQuery() Then
            Me.Close()
        End If
    End Sub
    '-------------------------------------------------------------------------------------------------------------
    Private Sub txtRes1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If isUserInput Then
            rbnFormatDecimal.Checked = False
            rbnFormatHex.Checked = False
            rbnFormatString.Checked = False
        End If

        ProcessCommandData(sender)
        btnApply.Enabled = True

    End Sub
    '-------------------------------------------------------------------------------------------------------------
    Private Sub rbnFormatHex_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnFormatString.CheckedChanged, rbnFormatHex.CheckedChanged, rbnFormatDecimal.CheckedChanged
        ' Runs for each button change, both unchecking and checking. It converts the command box,
        ' the cell editor and column 1 of every row.
        FormatCommandData(txtQueryCmd)
        FormatCommandData(txtCommandData)

        For Each itm As ListViewItem In Me.lstviewQueryTable.Items
            Dim data As Byte() = Nothing
            Dim strFromUser As String = itm.SubItems(1).Text
            If Not String.IsNullOrEmpty(strFromUser) Then
                data = Drivers.GetInstance.MixList2Bytes(strFromUser, False)
                ' An unparseable row stops the loop, so the rows after it keep their old notation.
                If data Is Nothing Then
                    Exit Sub
                Else
                    If rbnFormatHex.Checked Then
                        itm.SubItems(1).Text = BytesVectorToHex(data)
                    ElseIf rbnFormatDecimal.Checked Then
                        itm.SubItems(1).Text = BytesVectorToDecimal(data)
                    ElseIf rbnFormatString.Checked Then
                        itm.SubItems(1).Text = BytesVectorToMix(data)
                    End If
                End If
            End If
        Next



    End Sub
    '-------------------------------------------------------------------------------------------------------------
    Private Sub Label14_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
    '-------------------------------------------------------------------------------------------------------------
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' Closes without calling UpdateQuery, so unapplied control edits are not written to the
        ' query.
        Me.Close()
    End Sub
    '-------------------------------------------------------------------------------------------------------------
    Private Sub cmbxStop_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbxStop.SelectedIndexChanged

        ' An end-of-response stop needs no stop value, so the box is disabled.
        If cmbxStop.Text.Contains("RES") Then
            txtStopValue.Enabled = False
            Panel1.Visible = False
        Else
            txtStopValue.Enabled = True
            Panel1.Visible = True
        End If

    End Sub
    '-------------------------------------------------------------------------------------------------------------
    Private Sub txtStopValue_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStopValue.TextChanged

        ' For a stop by character, the value is parsed and colored as a single byte. For other
        ' stop types it is plain text of up to 5 characters, and the color is reset.
        If cmbxStop.Text.Contains("CHAR") Then
            Panel1.Visible = True
            If isUserInput Then
                rbnFormatDecimal.Checked = False
                rbnFormatHex.Checked = False
                rbnFormatString.Checked = False
            End If

            ProcessCommandData(sender)
        Else
            txtStopValue.MaxLength = 5
            txtStopValue.BackColor = Color.FromName("Window")
            Panel1.Visible = False
        End If

    End Sub
    '-------------------------------------------------------------------------------------------------------------
    Private Sub numBeginByte_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numBeginByte.ValueChanged
        Panel1.Visible = False
    End Sub
    '-------------------------------------------------------------------------------------------------------------
    Private Sub cmbxEndianType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbxEndianType.SelectedIndexChanged
        Panel1.Visible = False
    End Sub
    '-------------------------------------------------------------------------------------------------------------
    Private Sub cmbxResponseUnits_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbxResponseUnits.SelectedIndexChanged
        Panel1.Visible = False
        ' The expected-result table matters only for lookup-table responses, so it is shown only
        ' then.
        If cmbxResponseUnits.SelectedItem = ResponseUnits.USE_LOOKUP_TABLE Then
            grpExpectedResult.Visible = True
        Else
            grpExpectedResult.Visible = False
        End If


    End Sub
    '-------------------------------------------------------------------------------------------------------------
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbxAlertsEnabled.CheckedChanged

        ' Applies the checkbox straight to currentQuery, so the change sticks even if the dialog
        ' closes without Apply.
        If chbxAlertsEnabled.Checked = True Then
            grpAlerts.Enabled = True
            currentQuery._isAlertsEnabled = True
            lblLampAlertsHelp.Enabled = True
            lblPowerAlertsHelp.Enabled = True
        Else
            grpAlerts.Enabled = False
            currentQuery._isAlertsEnabled = False
            lblLampAlertsHelp.Enabled = False
            lblPowerAlertsHelp.Enabled = False
        End If

    End Sub
    '-------------------------------------------------------------------------------------------------------------
    Private Sub txQueryPolingTime_KeyPressed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtQueryPolingTime.KeyPress
        e.Handled = True

        Dim bytes As Byte() = System.Text.Encoding.ASCII.GetBytes(CStr(e.KeyChar))
        ' Digit filtering applies only while the stop field is BY_LENGTH, as in the stop value
        ' handler.
        If cmbxStop.SelectedItem = StopFiled.BY_LENGTH Then

            If (CStr(e.KeyChar) >= Hex(0) And CStr(e.KeyChar) <= Hex(9)) Or (bytes(0) = 8) Then e.Handled = False
        Else
            e.Handled = False
        End If

    End Sub
    '-------------------------------------------------------------------------------------------------------------
    Private Sub txtTimeOut_KeyPressed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTimeOut.KeyPress
        e.Handled = True

        Dim bytes As Byte() = System.Text.Encoding.ASCII.GetBytes(CStr(e.KeyChar))
        ' Same rule as the polling time box: digits and backspace only while the stop field is
        ' BY_LENGTH.
        If cmbxStop.SelectedItem = StopFiled.BY_LENGTH Then

            If (CStr(e.KeyChar) >= Hex(0) And CStr(e.KeyChar) <= Hex(9)) Or (bytes(0) = 8) Then e.Handled = False
        Else
            e.Handled = False
        End If

    End Sub
    '-------------------------------------------------------------------------------------------------------------
    Private Sub txtWarningAlerts_KeyPressed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtWarningAlerts.KeyPress, txtCriticalAlerts.KeyPress, txtMaxLampHour.KeyPress
        e.Handled = True

        Dim bytes As Byte() = System.Text.Encoding.ASCII.GetBytes(CStr(e.KeyChar))

        ' Warning, critical and maximum lamp hour boxes always accept only the characters "0" to
        ' "9" and backspace.
        If (CStr(e.KeyChar) >= Hex(0) And CStr(e.KeyChar) <= Hex(9)) Or (bytes(0) = 8) Then e.Handled = False

    End Sub
    '-------------------------------------------------------------------------------------------------------------
    Private Sub tabQueryDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabQueryDetails.SelectedIndexChanged
        btnApply.Enabled = True
    End Sub
    '-------------------------------------------------------------------------------------------------------------
    Private Sub txtCommandData_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCommandData.TextChanged
        ' Editing a cell always clears the format choice; an invalid value is colored but not
        ' copied into the row.
        rbnFormatDecimal.Checked = False
        rbnFormatHex.Checked = False
        rbnFormatString.Checked = False
        If Not ProcessCommandData(sender) Then
            Exit Sub
        End If
        ' Copies the editor text into column 1 of the selected row.
        If lstviewQueryTable.SelectedIndices.Count = 0 Then Return

        Dim lvsi As ListViewItem.ListViewSubItem = lstviewQueryTable.SelectedItems(0).SubItems(1)

        lvsi.Text = txtCommandData.Text
    End Sub
    '-------------------------------------------------------------------------------------------------------------
    Private Sub txtResultName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtResultName.TextChanged
        ' Copies the editor text into the name column of the selected row.
        If lstviewQueryTable.SelectedIndices.Count = 0 Then Return

        Dim lvsi As ListViewItem = lstviewQueryTable.SelectedItems(0)
        lvsi.Text = txtResultName.Text
    End Sub
    '-------------------------------------------------------------------------------------------------------------
    Private Sub cmbStatus_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbStatus.SelectedIndexChanged
        Dim cmbstatusText As String = cmbStatus.Text
        ' Assumes a selected row; the combo is shown only after a click on a selected row.
        lstviewQueryTable.SelectedItems(0).SubItems(2).Text = cmbstatusText

        cmbStatus.Visible = False
    End Sub
    '-------------------------------------------------------------------------------------------------------------
    Private Sub lstviewQueryTable_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstviewQueryTable.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then

            Dim indexOfSubItem As Integer = 0
            ' The column is chosen by X against the column widths. For example, with widths 100
            ' and 150, X 180 selects column 1 and X 260 selects column 2.
            If e.X > lstviewQueryTable.Columns(0).Width Then indexOfSubItem = 1
            If e.X > (lstviewQueryTable.Columns(0).Width + lstviewQueryTable.Columns(1).Width) Then indexOfSubItem = 2

            ' Returns Nothing when the click falls outside the selected row, and then no editor is
            ' shown.
            Dim itm As ListViewItem.ListViewSubItem = lstviewQueryTable.SelectedItems(0).GetSubItemAt(e.X, e.Y)

            If itm Is Nothing Then Exit Sub

            txtResultName.Visible = False
            txtCommandData.Visible = False
            cmbStatus.Visible = False

            If indexOfSubItem = 0 Then
                If currentQuery.QueryType = QueryType.POWER Then
                    ' The first two power rows keep their fixed names "On" and "Stby".
                    If lstviewQueryTable.SelectedIndices(0) < 2 Then
                        Exit Sub
                    End If
                End If

                Dim str As String = itm.Text

                txtResultName.Text = str
                ' The editor is placed over the cell, offset by the list view's position in its
                ' parent plus 2 pixels, and sized to the cell.
                txtResultName.SetBounds(lstviewQueryTable.Bounds.X + itm.Bounds.X + 2, lstviewQueryTable.Bounds.Y + itm.Bounds.Y, lstviewQueryTable.Columns(0).Width, itm.Bounds.Height)
                txtResultName.Visible = True
                txtResultName.Focus()
            ElseIf indexOfSubItem = 1 Then


                Dim str As String = itm.Text

                txtCommandData.Text = str
                txtCommandData.SetBounds(lstviewQueryTable.Bounds.X + itm.Bounds.X + 2, lstviewQueryTable.Bounds.Y + itm.Bounds.Y, itm.Bounds.Width, itm.Bounds.Height)
                txtCommandData.Visible = True
                txtCommandData.Focus()

            ElseIf indexOfSubItem = 2 Then

                ' Starts from the cell's current status text; picking an item writes it back and
                ' hides the combo.
                cmbStatus.Text = itm.Text

                cmbStatus.SetBounds(lstviewQueryTable.Bounds.X + itm.Bounds.X + 2, lstviewQueryTable.Bounds.Y + itm.Bounds.Y, itm.Bounds.Width, itm.Bounds.Height)
                cmbStatus.Visible = True
                cmbStatus.Focus()

            End If
        End If

    End Sub
    '-------------------------------------------------------------------------------------------------------------
#End Region
End Class
