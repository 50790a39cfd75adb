Imports System.Reflection
Imports MeldeRel

''' <summary>
''' frmMain's own controls, made as the program's class and driven by raising their events, on
''' the example's SV-551 master. Dialogs the handlers open are answered: text boxes with "Lobby"
''' and OK, message dialogs with OK, any other dialog closed.
''' </summary>
<Collection("MeldeRel")>
Public Class FrmMainControlTests
    ''' <summary>
    ''' The example folder is found five levels up from the test output directory; the SV-551 device
    ''' file that every test here loads sits under it.
    ''' </summary>
    Private Shared ReadOnly Example As String = Path.GetFullPath(Path.Combine(AppContext.BaseDirectory, "../../../../../004_MeldeRel/example"))
    ''' <summary>
    ''' The test framework makes a new class instance for each test, so each test gets its own form
    ''' and master and none sees another's edits.
    ''' </summary>
    Private ReadOnly form As New frmMain()
    Private ReadOnly master As New MasterController(New ControlDevice(Path.Combine(Example, "Devices", "SV-551.xml")), 1)

    ''' <summary>
    ''' The master's ports are set up before the form gets the master. The master is assigned before
    ''' the private trigger setup runs, because that setup works on the form's active master.
    ''' </summary>
    Public Sub New()
        master.InitPorts()
        form.ActiveMasterController = master
        GetType(frmMain).GetMethod("InitConfiguredTriggers", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, Nothing)
    End Sub

    ''' <summary>
    ''' Designer controls are non-public instance properties of frmMain. The returned Object is
    ''' converted to T by late binding.
    ''' </summary>
    Private Function Ctl(Of T)(name As String) As T
        Return GetType(frmMain).GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form)
    End Function

    ''' <summary>
    ''' The timer is started before the click because a handler that opens a modal dialog blocks
    ''' until the dialog closes. The dialog's own message loop keeps the timer ticking, and each
    ''' tick answers every visible modal form.
    ''' </summary>
    Private Sub Click(name As String)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each dlg In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal AndAlso f.Visible).ToList()
                                       If TypeOf dlg Is KMain.InputBoxDialog Then CType(dlg, KMain.InputBoxDialog).Value = "Lobby"
                                       If TypeOf dlg Is KMain.InputBoxDialog Or TypeOf dlg Is KMain.MessageDialog Then dlg.DialogResult = DialogResult.OK Else dlg.Close()
                                   Next
                               End Sub
        timer.Start()
        ' The form is never shown, so PerformClick would refuse a button that cannot be selected.
        ' Raising the protected OnClick fires the Click event anyway.
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Ctl(Of Button)(name), {EventArgs.Empty})
        ' The timer is disposed only after the handler and all its dialogs have returned.
        timer.Dispose()
    End Sub

    <Fact>
    Public Sub TriggerButtonsEditTheMastersTriggers()
        Dim list = Ctl(Of ListBox)("LBConfiguredTriggers")
        Dim triggers = master.Triggers.Triggers
        ' Index 3 holds an InactivityTrigger (see the cast below). Selecting it copies its text
        ' into tbTrigger and disables Delete for it.
        list.SelectedIndex = 3
        Assert.Equal(triggers(3).ToString(), Ctl(Of TextBox)("tbTrigger").Text)
        Assert.False(Ctl(Of Button)("BtnDeleteTrigger").Enabled)
        ' Changing the spinner writes straight through to the selected trigger, with no Apply
        ' step.
        Ctl(Of NumericUpDown)("nudInactivityTimeoutMinutes").Value = 12
        Assert.Equal(12, CType(triggers(3), InactivityTrigger).TimeOut)

        ' The input box is answered with "Lobby", so the new trigger gets that description,
        ' becomes the selection and can be deleted.
        Click("BtnCreateTrigger")
        Dim lobby = triggers.Single(Function(t) t.Description = "Lobby")
        Assert.Same(lobby, list.SelectedItem)
        Assert.True(Ctl(Of Button)("BtnDeleteTrigger").Enabled)

        ' Trigger 2 is given an extra action so that the copy carries something to paste.
        triggers(2).AddAction(New DelayAction())
        list.SelectedIndex = 2
        Click("BtnCopyTrigger")
        list.SelectedItem = lobby
        Click("BtnPasteTrigger")
        Assert.Equal(triggers(2).ActionList, lobby.ActionList)
        Assert.Equal(2, Ctl(Of ListBox)("lstActionsList").Items.Count)

        ' Worked example: the list holds four triggers and Lobby is added at index 4; Up moves it
        ' to 3, and Delete brings the count back to 4.
        Click("BtnUpTrigger")
        Assert.Equal(3, triggers.IndexOf(lobby))
        Click("BtnDeleteTrigger")
        Assert.DoesNotContain(lobby, triggers)
        Assert.Equal(4, list.Items.Count)
        Assert.False(Ctl(Of Button)("BtnEditTrigger").Enabled)
        ' The ButtonTrigger is added only to the list box, not to the master, and selecting it
        ' still leaves Edit disabled.
        list.SelectedIndex = list.Items.Add(New ButtonTrigger())
        Assert.False(Ctl(Of Button)("BtnEditTrigger").Enabled)
    End Sub

    <Fact>
    Public Sub PanelLockMakesTheActionAndClearDropsIt()
        Ctl(Of ComboBox)("CBPanelLockDevice").Items.Add(master)
        Ctl(Of ComboBox)("CBPanelLockDevice").SelectedIndex = 0
        Ctl(Of ComboBox)("CBPanelLockState").SelectedIndex = 0
        Dim action As KeypadAction = GetType(frmMain).GetField("_activeAction", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form)
        Dim panel As PanelAction = action.Actions.Single()
        Assert.Equal(1, panel.DeviceID)
        Assert.True(panel.PanelLock)
        Assert.True(Ctl(Of Button)("AddContinue").Enabled)

        Click("BtnClearAction")
        Assert.Equal("", Ctl(Of TextBox)("txtActionDescription").Text)
        Assert.False(Ctl(Of Button)("AddContinue").Enabled)
    End Sub

    <Fact>
    Public Sub WebSettingsGoToTheMaster()
        form.GLTelvilorFilesFolder = "GL\TelvilorFiles\"
        Ctl(Of TextBox)("txtRoomName").Text = "Hall"
        Ctl(Of ComboBox)("cmbxWeekStart").SelectedIndex = 1
        Ctl(Of TextBox)("txtLogoPath").Text = "N/A"
        Assert.Equal("Hall", master.DeviceWebSettings.RoomName)
        Assert.Equal("Monday", master.DeviceWebSettings.WeekStart)
        Assert.Equal("GL\TelvilorFiles\TelvilorLogo.png", master.DeviceWebSettings.LogoFileName)
    End Sub

    <Fact>
    Public Sub PinCodeTakesOnlyKeysOneToSix()
        Dim onKeyPress = GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim press = Function(key As Char)
                        Dim e As New KeyPressEventArgs(key)
                        onKeyPress.Invoke(Ctl(Of TextBox)("txtPINCode"), {e})
                        Return e.Handled
                    End Function
        Assert.False(press("6"c))
        Assert.True(press("7"c))
        Assert.True(press("a"c))
    End Sub
End Class
