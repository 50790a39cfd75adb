''' <summary>
''' Lets the user view, add, edit and delete weekly schedule tasks for the schedule-type triggers of
''' a MasterController. ShowDialog stores the controller and a duplicate of the passed schedule
''' trigger, then Load puts every scheduled trigger into the macro combo box and every task of each
''' into _scheduleTaskList and the list view. Each row's Tag holds its ScheduleTask, and
''' Refresh_scheduleTaskList rebuilds _scheduleTaskList from the rows after add, delete, cancel and
''' apply, so the rows are the working set. In EDIT mode the time, macro, day and description
''' handlers write straight into the selected row's task and cell. Close clears each schedule
''' trigger's Schedules and refills them from the list by macro name.
''' </summary>
Public Class Scheduling : Inherits KMain.KDialog

    Public MacroSchedulerTxtFile As String
    Private selectedTime As TimeSpan
    Private DayOfTheWeek(6) As Byte
    Private DatOfTheWeekString As String
    ''' <summary>
    ''' Working list of tasks, replaced by a new list on every Refresh_scheduleTaskList, so code
    ''' must not keep a reference to an older instance.
    ''' </summary>
    Private _scheduleTaskList As New List(Of ScheduleTask)
    ''' <summary>
    ''' Copies of the tasks taken when Edit is pressed; Cancel rebinds the rows from these copies.
    ''' </summary>
    Private _tempList As New List(Of ScheduleTask)
    Private _scheduleTriggers As New List(Of ScheduleTrigger)
    ''' <summary>
    ''' Days currently ticked, rebuilt in Sunday-to-Saturday order on each checkbox change; it stays
    ''' Nothing until the first change.
    ''' </summary>
    Private DayOfTheWeekTemp As List(Of DayOfWeek)
    ''' <summary>
    ''' Starts as READ on load; only in EDIT do the control change handlers write into the selected
    ''' row's task.
    ''' </summary>
    Private mode As ListViewMode

    Private _activeMasterController As MasterController = Nothing
    Private _activeTrigger As ScheduleTrigger = Nothing
    Private _selectedTriggerIndex As Integer = 0

    Enum ListViewMode
        EDIT = 0
        [READ] = 1
    End Enum

    Public Property ActiveTrigger() As ScheduleTrigger
        Get
            Return _activeTrigger
        End Get
        Set(ByVal value As ScheduleTrigger)
            _activeTrigger = value
        End Set
    End Property

    ''' <summary>
    ''' Returns Abort without showing the form when mc is Nothing. Only a Schedule-type trigger sets
    ''' _activeTrigger, and that is used on load just to preselect the combo entry with the same
    ''' macro name.
    ''' </summary>
    Overloads Function ShowDialog(ByVal mc As MasterController, ByVal ba As BasicTrigger) As DialogResult
        If mc Is Nothing Then
            Return DialogResult.Abort
        End If

        Me.ActiveMasterController = mc

        If (ba.Type = TriggerType.Schedule) Then
            Dim temp As ScheduleTrigger = ba
            ' The cast from BasicTrigger relies on the Type check above; the duplicate, not the
            ' caller's object, is kept.
            _activeTrigger = temp.Duplicate
        End If
        Return Me.ShowDialog()

    End Function

    Private Property ActiveMasterController() As MasterController
        Get
            Return _activeMasterController
        End Get
        Set(ByVal value As MasterController)
            _activeMasterController = value
        End Set
    End Property

    Private Sub Scheduling_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If (Me.ActiveMasterController Is Nothing) Then
            Exit Sub
        End If

        cmbxActiveMacro.Items.Clear()
        lstviewST.Items.Clear()

        mode = ListViewMode.READ
        _scheduleTaskList.Clear()
        _scheduleTriggers.Clear()

        ' Fills the passed list with the controller's scheduled triggers; both lists were cleared
        ' above so a repeated load does not stack entries.
        Me.ActiveMasterController.Triggers.GetScheduledTriggers(_scheduleTriggers)
        For Each st As ScheduleTrigger In _scheduleTriggers
            cmbxActiveMacro.Items.Add(st)
            ' Matching needs an exact, case-sensitive name match. The last match in list order
            ' wins.
            If (Not _activeTrigger Is Nothing) AndAlso st.MacroName.Equals(_activeTrigger.MacroName) Then
                cmbxActiveMacro.SelectedItem = st
            End If

            For Each t As ScheduleTask In st.Schedules
                ' Gives each task a link back to its trigger, which supplies the first column text
                ' and the macro name that Close matches on.
                t.ActiveMacro = st
                _scheduleTaskList.Add(t)
            Next
        Next


        ' With no scheduled triggers the dialog shows a message and closes, and Exit Sub skips the
        ' binding below.
        If (cmbxActiveMacro.Items.Count > 0) Then
            Me.ActiveTrigger = cmbxActiveMacro.SelectedItem
            btnAdd.Enabled = True
            btnEdit.Enabled = True
        Else
            KMain.MessageDialog.ShowDialog(Me, "There is no Active trigger for scheduling, please set a Scheduled Action Trigger.", False)
            Me.Close()
            Exit Sub
        End If

        'edit page
        If Not _scheduleTaskList Is Nothing Then
            ListViewDataBind(_scheduleTaskList)

        Else
            _scheduleTaskList = New List(Of ScheduleTask)
        End If

        ' Covers the case where no trigger matched, e.g. _activeTrigger is Nothing: with three
        ' triggers and no match, index 0 is chosen. Setting SelectedIndex also raises the combo
        ' handler, which in READ mode only sets ActiveTrigger.
        If cmbxActiveMacro.SelectedItem Is Nothing Then
            cmbxActiveMacro.SelectedIndex = 0
            Me.ActiveTrigger = cmbxActiveMacro.SelectedItem
            btnAdd.Enabled = True
            btnEdit.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Builds a task from the current controls; only the time of day is taken from dpTime, so 14:05
    ''' on any date gives hour 14 and minutes 5.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim task As New ScheduleTask

        Dim dt As DateTime = dpTime.Value
        task.ActiveMacro = cmbxActiveMacro.SelectedItem
        task.TaskHour = dt.TimeOfDay.Hours
        task.TaskMinutes = dt.TimeOfDay.Minutes
        ' Takes the current day list; the checkbox handler assigns a fresh list on each change
        ' rather than altering this one.
        task.DaysOfTheWeek = DayOfTheWeekTemp
        task.Description = txtDesc.Text

        If _scheduleTaskList Is Nothing Then
            _scheduleTaskList = New List(Of ScheduleTask)
        End If

        ' DayOfTheWeekTemp is Nothing only until a checkbox is first toggled. After that, clearing
        ' every box gives an empty list, which this check also rejects.
        If DayOfTheWeekTemp Is Nothing OrElse DayOfTheWeekTemp.Count = 0 Then
            KMain.MessageDialog.ShowDialog(Me, "Please enter the day of the week for this task.", False)
        Else
            ' Column order is macro description, time, days, task description; the EDIT handlers
            ' write to sub-items 1 to 3 by these positions.
            Dim ltItem As New ListViewItem(task.ActiveMacro.Description)
            ltItem.Tag = task
            ltItem.SubItems.Add(task.TimeToString)
            ltItem.SubItems.Add(task.DayOfTheWeekDisplayString)
            ltItem.SubItems.Add(task.Description)

            lstviewST.Items.Add(ltItem)

        End If

        ' Rebuilds the working list from the rows, so the new task joins it only when its row was
        ' added.
        Refresh_scheduleTaskList()


    End Sub

    ''' <summary>
    ''' The parameter hides the field of the same name, so whichever list is passed is bound (Cancel
    ''' passes the snapshot). Rows follow the list's order.
    ''' </summary>
    Private Sub ListViewDataBind(ByVal _scheduleTaskList As List(Of ScheduleTask))
        lstviewST.Items.Clear()
        For Each task As ScheduleTask In _scheduleTaskList
            Dim ltItem As New ListViewItem(task.ActiveMacro.Description)
            ltItem.Tag = task

            ' Add the ListViewSubItem objects to the LisViewItem.
            ltItem.SubItems.Add(task.TimeToString)
            ltItem.SubItems.Add(task.DayOfTheWeekDisplayString)
            ltItem.SubItems.Add(task.Description)

            lstviewST.Items.Add(ltItem)
        Next

    End Sub

    ''' <summary>
    ''' Only the hour and minute of the picker are stored; its date part is ignored.
    ''' </summary>
    Public Sub dpTime_changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dpTime.ValueChanged
        Dim itm = New ListViewItem
        If mode = ListViewMode.EDIT Then
            If Not lstviewST.SelectedItems Is Nothing Then
                If lstviewST.SelectedItems.Count > 0 Then
                    itm = lstviewST.SelectedItems(0)
                    Dim schTask As ScheduleTask = itm.Tag
                    schTask.TaskHour = dpTime.Value.Hour
                    schTask.TaskMinutes = dpTime.Value.Minute
                    itm.SubItems(1).Text = schTask.TimeToString
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' ActiveTrigger always follows the combo box. In EDIT mode the selected task is moved to the
    ''' chosen trigger, which changes which trigger Close files it under.
    ''' </summary>
    Private Sub cmbxActiveMacro_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbxActiveMacro.SelectedIndexChanged
        Me.ActiveTrigger = cmbxActiveMacro.SelectedItem
        Dim itm = New ListViewItem
        If mode = ListViewMode.EDIT Then
            If Not lstviewST.SelectedItems Is Nothing Then
                If lstviewST.SelectedItems.Count > 0 Then
                    itm = lstviewST.SelectedItems(0)
                    Dim schTask As ScheduleTask = itm.Tag
                    schTask.ActiveMacro = cmbxActiveMacro.SelectedItem
                    itm.SubItems(0).Text = schTask.ActiveMacro.Description
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' All seven checkboxes share this handler, and each change rebuilds the whole day list from
    ''' every box instead of toggling one day: with Monday and Friday ticked the list is Monday,
    ''' Friday.
    ''' </summary>
    Private Sub chbxSun_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbxSun.CheckedChanged, chbxFri.CheckedChanged, chbxMon.CheckedChanged, chbxSat.CheckedChanged, chbxThr.CheckedChanged, chbxTue.CheckedChanged, chbxWed.CheckedChanged
        Dim itm = New ListViewItem
        Me.DatOfTheWeekString = ""
        Me.DayOfTheWeekTemp = New List(Of DayOfWeek)
        If chbxSun.Checked Then
            Me.DayOfTheWeekTemp.Add(DayOfWeek.Sunday)
        End If
        If chbxMon.Checked Then
            Me.DayOfTheWeekTemp.Add(DayOfWeek.Monday)
        End If
        If chbxTue.Checked Then
            Me.DayOfTheWeekTemp.Add(DayOfWeek.Tuesday)
        End If
        If chbxWed.Checked Then
            Me.DayOfTheWeekTemp.Add(DayOfWeek.Wednesday)
        End If
        If chbxThr.Checked Then
            Me.DayOfTheWeekTemp.Add(DayOfWeek.Thursday)
        End If
        If chbxFri.Checked Then
            Me.DayOfTheWeekTemp.Add(DayOfWeek.Friday)
        End If
        If chbxSat.Checked Then
            Me.DayOfTheWeekTemp.Add(DayOfWeek.Saturday)
        End If

        If mode = ListViewMode.EDIT Then
            If Not lstviewST.SelectedItems Is Nothing Then
                If lstviewST.SelectedItems.Count > 0 Then
                    itm = lstviewST.SelectedItems(0)
                    Dim schTask As ScheduleTask = itm.Tag
                    schTask.DaysOfTheWeek = Me.DayOfTheWeekTemp
                    itm.SubItems(2).Text = schTask.DayOfTheWeekDisplayString
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes back to every Schedule-type trigger of the controller, not only those listed on load.
    ''' A trigger whose name no task matches ends with empty Schedules, and a task whose macro name
    ''' matches two triggers goes into both.
    ''' </summary>
    Private Sub btnClose_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Dim output As String = ""
        Dim dum As String = ""
        MacroSchedulerTxtFile = ""

        For Each b As BasicTrigger In ActiveMasterController.Triggers.Triggers
            If (b.Type = TriggerType.Schedule) Then
                Dim st As ScheduleTrigger = b
                st.Schedules.Clear()

                For Each t As ScheduleTask In _scheduleTaskList
                    ' Like the match on load, this needs an exact, case-sensitive name
                    ' match.
                    If t.ActiveMacro.MacroName.Equals(st.MacroName) Then
                        st.Schedules.Add(t)
                    End If
                Next
            End If
        Next

        Me.MacroSchedulerTxtFile = output
        Me.Close()
    End Sub

    ''' <summary>
    ''' In READ mode selecting a row does nothing. In EDIT mode the selected task's values are
    ''' loaded into the controls, which raises their change handlers; these write the same values
    ''' back into that task.
    ''' </summary>
    Private Sub lstviewST_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstviewST.SelectedIndexChanged
        Dim itm = New ListViewItem
        itm = New ListViewItem
        Dim defaultColor As System.Drawing.Color
        If lstviewST.SelectedItems.Count > 0 Then
            If mode = ListViewMode.EDIT Then
                Dim drone As ListViewItem
                For Each drone In lstviewST.Items
                    ' An unassigned Color is Color.Empty, which clears any per-row back color.
                    drone.BackColor = defaultColor
                Next
                Dim ti As ScheduleTask = lstviewST.SelectedItems(0).Tag
                ' The macro is found by exact description text; with no match the combo keeps its
                ' current entry.
                Dim foundIndex As Integer = cmbxActiveMacro.FindStringExact(ti.ActiveMacro.Description)
                If foundIndex >= 0 Then
                    cmbxActiveMacro.SelectedIndex = foundIndex
                End If
                txtDesc.Text = ti.Description
                ' Keeps the picker's date and sets seconds to 0, so a task at 7:30 shows as
                ' 07:30:00 on the picker's current date.
                dpTime.Value = New DateTime(dpTime.Value.Year, dpTime.Value.Month, dpTime.Value.Day, ti.TaskHour, ti.TaskMinutes, 0)
                CheckedDaysOfTheWeek(ti.DaysOfTheWeek)
                itm = lstviewST.SelectedItems(0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets fixed widths for five columns, so the list view needs at least five.
    ''' </summary>
    Private Sub ResizeColumns()
        lstviewST.Columns(0).Width = 60
        lstviewST.Columns(1).Width = 132
        lstviewST.Columns(2).Width = 77
        lstviewST.Columns(3).Width = 380
        lstviewST.Columns(4).Width = 295
    End Sub

    ''' <summary>
    ''' The button toggles by its caption: "Edit" enters EDIT mode and any other caption, such as
    ''' "Cancel", restores the snapshot. With no rows nothing happens.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If lstviewST.Items.Count = 0 Then
            Exit Sub
        End If
        Dim defaultColor As System.Drawing.Color
        If btnEdit.Text.Contains("Edit") Then
            _tempList = New List(Of ScheduleTask)
            If Not _scheduleTaskList Is Nothing Then
                ' Each task is copied field by field into a new ScheduleTask so later edits to the
                ' row tasks do not reach the snapshot.
                For Each t As ScheduleTask In _scheduleTaskList
                    Dim ts As New ScheduleTask
                    ts.ActiveMacro = t.ActiveMacro
                    ts.TaskHour = t.TaskHour
                    ts.TaskMinutes = t.TaskMinutes
                    ts.DaysOfTheWeek = t.DaysOfTheWeek
                    ts.Description = t.Description
                    _tempList.Add(ts)
                Next
            End If
            mode = ListViewMode.EDIT
            btnDelete.Enabled = True
            btnEdit.Text = "Cancel"
            btnApplay.Enabled = True
            lstviewST.FullRowSelect = True
            ' Mode is set to EDIT first so that selecting the first row loads its values into the
            ' controls.
            lstviewST.Items(0).Selected = True
        Else
            mode = ListViewMode.READ
            ' Cancel rebinds rows from the snapshot and rebuilds the working list from them,
            ' discarding edits, adds and deletes made since Edit.
            ListViewDataBind(_tempList)
            Refresh_scheduleTaskList()
            btnEdit.Text = "Edit"
            lstviewST.FullRowSelect = False
            btnDelete.Enabled = False
            btnApplay.Enabled = False
            If lstviewST Is Nothing = False Then

                For Each ltItem As ListViewItem In lstviewST.Items
                    ltItem.BackColor = defaultColor
                Next
            End If
        End If
        
    End Sub

    Private Function CopyListView() As ListView
        Dim lv As New ListView
        For Each item As ListViewItem In lstviewST.Items
            lv.Items.Add(item)
        Next
        Return lv
    End Function

    ''' <summary>
    ''' Clears all seven boxes, then ticks each listed day; a duplicated day is harmless and an
    ''' empty list leaves every box clear. Each change raises the shared checkbox handler, so in
    ''' EDIT mode the selected task briefly passes through an empty day set before its days are
    ''' ticked back.
    ''' </summary>
    Private Sub CheckedDaysOfTheWeek(ByVal days As List(Of DayOfWeek))
        chbxSun.Checked = False
        chbxMon.Checked = False
        chbxTue.Checked = False
        chbxWed.Checked = False
        chbxThr.Checked = False
        chbxFri.Checked = False
        chbxSat.Checked = False

        For Each d As DayOfWeek In days
            If d = DayOfWeek.Sunday Then
                chbxSun.Checked = True
            ElseIf d = DayOfWeek.Monday Then
                chbxMon.Checked = True
            ElseIf d = DayOfWeek.Tuesday Then
                chbxTue.Checked = True
            ElseIf d = DayOfWeek.Wednesday Then
                chbxWed.Checked = True
            ElseIf d = DayOfWeek.Thursday Then
                chbxThr.Checked = True
            ElseIf d = DayOfWeek.Friday Then
                chbxFri.Checked = True
            ElseIf d = DayOfWeek.Saturday Then
                chbxSat.Checked = True

            End If
        Next

    End Sub

    ''' <summary>
    ''' Removes only the first selected row, then rebuilds the working list so its task is dropped;
    ''' Cancel can still bring it back.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If lstviewST.SelectedItems.Count > 0 Then
            lstviewST.SelectedItems(0).Remove()
        End If

        Refresh_scheduleTaskList()
    End Sub


    ''' <summary>
    ''' Returns the last row whose Tag equals the task, or Nothing when none does.
    ''' </summary>
    Private Function FindItemInListView(ByVal curScheduleTask As ScheduleTask) As ListViewItem
        Dim Cloned_Detected As Boolean = False
        Dim found As New ListViewItem
        For Each drone As ListViewItem In lstviewST.Items
            If drone.Tag.Equals(curScheduleTask) Then
                Cloned_Detected = True
                found = drone
            End If
        Next
        If Cloned_Detected = True Then
            Return found
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Returns the row after the first match: with rows A, B, C and B's task, C is returned. If the
    ''' match is the last row, a new empty item is returned, and Nothing only when no row matches.
    ''' </summary>
    Private Function NextItemInListView(ByVal curScheduleTask As ScheduleTask) As ListViewItem
        Dim Cloned_Detected As Boolean = False
        Dim nextItem As New ListViewItem
        Dim x As Integer = 0
        For Each drone As ListViewItem In lstviewST.Items
            If x = 1 Then
                nextItem = drone
                Exit For
            End If
            If drone.Tag.Equals(curScheduleTask) Then
                Cloned_Detected = True
            End If
            If Cloned_Detected = True Then
                x = 1
            End If
        Next

        If Cloned_Detected = True Then
            Return nextItem
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Replaces the working list with a new one holding the rows' tasks in row order.
    ''' </summary>
    Private Sub Refresh_scheduleTaskList()
        _scheduleTaskList = New List(Of ScheduleTask)
        For Each drone As ListViewItem In lstviewST.Items
            _scheduleTaskList.Add(drone.Tag)
        Next
    End Sub


    ''' <summary>
    ''' Leaves EDIT mode keeping the changes already written into the tasks, and rebinds the rows so
    ''' every cell is redrawn from its task.
    ''' </summary>
    Private Sub btnApplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplay.Click
        btnApplay.Enabled = False
        btnApplay.BackColor = btnAdd.BackColor
        btnEdit.BackColor = btnAdd.BackColor
        btnDelete.BackColor = btnAdd.BackColor
        btnEdit.Text = "Edit"
        btnDelete.Enabled = False
        lstviewST.FullRowSelect = False

        mode = ListViewMode.READ

        Refresh_scheduleTaskList()
        ListViewDataBind(_scheduleTaskList)
        Dim defualtColor As System.Drawing.Color

        For Each ltItem As ListViewItem In lstviewST.Items
            ltItem.BackColor = defualtColor
        Next

    End Sub

    ''' <summary>
    ''' In EDIT mode copies the text into the selected task and its fourth column.
    ''' </summary>
    Private Sub txtDesc_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtDesc.TextChanged
        Dim itm = New ListViewItem
        If mode = ListViewMode.EDIT Then
            If Not lstviewST.SelectedItems Is Nothing Then
                If lstviewST.SelectedItems.Count > 0 Then
                    itm = lstviewST.SelectedItems(0)
                    Dim schTask As ScheduleTask = itm.Tag
                    schTask.Description = txtDesc.Text
                    itm.SubItems(3).Text = schTask.Description
                End If
            End If
        End If

    End Sub
End Class
