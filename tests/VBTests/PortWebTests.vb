Imports System.Reflection
Imports System.Text
Imports MeldeRel

''' <summary>
''' PortManager's rows and WebForm's settings on the example's SV-560 master (with its RC-4K
''' keypad), driven through the panels' own handlers; the dialogs they open are answered by a timer.
''' </summary>
<Collection("MeldeRel")>
Public Class PortWebTests
    ''' <summary>
    ''' Example climbs five folders up from the test binaries to the example project; the SV-560 and
    ''' RC-4K layouts and Drivers3.xml are all read from there.
    ''' </summary>
    Private Shared ReadOnly Example As String = Path.GetFullPath(Path.Combine(AppContext.BaseDirectory, "../../../../../004_MeldeRel/example"))
    ''' <summary>
    ''' These flags reach the private fields that the panels and dialogs keep, and Control's
    ''' protected OnClick and OnMouseClick.
    ''' </summary>
    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
    Private ReadOnly master As New MasterController(New ControlDevice(Example & "\Devices\SV-560.xml"), 1)
    Private ReadOnly ports As New PortManager()

    ''' <summary>
    ''' InitPorts runs before PopulatePortManager so that the manager finds the master's ports when
    ''' it builds a row for each one.
    ''' </summary>
    Public Sub New()
        master.InitPorts()
        master.MasterIP = "127.0.0.1"
        ports.PopulatePortManager(master, master)
    End Sub

    ''' <summary>
    ''' Row takes the table two levels inside tblPortsView and picks the controls of type T tagged
    ''' with the port. For example, index 1 gives the port's second Label, the one that shows its
    ''' settings text.
    ''' </summary>
    Private Function Row(Of T As Control)(port As GeneralPort, Optional index As Integer = 0) As T
        Dim table = ports.Controls.Find("tblPortsView", True).Single().Controls(0).Controls(0)
        Return table.Controls.OfType(Of T)().Where(Function(c) c.Tag Is port).ElementAt(index)
    End Function

    ''' <summary>Clicks the control; the first modal dialog it opens gets answer, every one then its OK.</summary>
    Private Sub ClickWithDialog(control As Control, answer As Action(Of Form))
        ' The tick runs on the UI thread inside the modal dialog's own message loop, which is how
        ' it reaches a dialog opened by the blocking click below.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   ' ToList takes a copy, because closing a dialog changes
                                   ' Application.OpenForms during the loop.
                                   For Each dlg In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal AndAlso f.Visible).ToList()
                                       If answer IsNot Nothing Then answer(dlg)
                                       ' Clearing answer means only the first dialog found is
                                       ' filled in; later ones are just confirmed.
                                       answer = Nothing
                                       ' A dialog with a private _OK_Button is closed by clicking
                                       ' it, so its OK handler runs and applies the entered
                                       ' values; any other dialog only gets DialogResult.OK.
                                       Dim ok = dlg.GetType().GetField("_OK_Button", Flags)
                                       If ok Is Nothing Then dlg.DialogResult = DialogResult.OK Else GetType(Control).GetMethod("OnClick", Flags).Invoke(ok.GetValue(dlg), {EventArgs.Empty})
                                   Next
                               End Sub
        timer.Start()
        ' The row's handlers respond to mouse clicks, so OnMouseClick is raised directly; the call
        ' returns only after every dialog it opened has closed.
        GetType(Control).GetMethod("OnMouseClick", Flags).Invoke(control, {New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)})
        timer.Dispose()
    End Sub

    ''' <summary>
    ''' The field name gets a leading underscore, so "cmbBaudRate" reads _cmbBaudRate; the value is
    ''' converted to T on return.
    ''' </summary>
    Private Shared Function Field(Of T)(owner As Object, name As String) As T
        Return owner.GetType().GetField("_" & name, Flags).GetValue(owner)
    End Function

    <Fact>
    Public Sub PropertiesDialogsSetSerialAndEthernetPorts()
        ' Single fails the test unless the SV-560 layout has exactly one serial port.
        Dim serial As SerPort = master.Ports.OfType(Of SerPort)().Single()
        serial.DriverTreeNode = New DriverTreeNode("Example", "Projector PJ-1", "1.0")
        ClickWithDialog(Row(Of Label)(serial, 1), Sub(d) Field(Of ComboBox)(d, "cmbBaudRate").SelectedItem = 19200)
        Assert.Equal(19200, serial.Properties.BaudRate)
        ' The label shows baud rate, data bits, parity and stop bits, so 19200 baud appears as
        ' "19200,8,N,1".
        Assert.Equal("19200,8,N,1", Row(Of Label)(serial, 1).Text)

        Dim net As EthernetPort = master.Ports.OfType(Of EthernetPort)().First()
        ClickWithDialog(Row(Of Label)(net, 1), Sub(d)
                                                   Field(Of ComboBox)(d, "cmbProtocol").SelectedItem = "UDP"
                                                   Field(Of ipTextbox.ipTextBox)(d, "iptxtAddress").IPaddress = "127.0.0.1"
                                                   Field(Of NumericUpDown)(d, "nudPort").Value = 5001
                                               End Sub)
        Assert.Equal(EthernetProtocol.UDP, net.Properties.Protocol)
        ' For Ethernet ports the label shows address and port joined by a colon.
        Assert.Equal("127.0.0.1:5001", Row(Of Label)(net, 1).Text)
    End Sub

    ''' <summary>
    ''' Choosing the driver a port already has offers the exchange; its log is a PDF in the current
    ''' directory (the viewer it opens is held off by BROWSER=true).
    ''' </summary>
    <Fact>
    Public Sub DriverExchangeWritesPdfLog()
        Dim dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(dir)
        ' BROWSER=true is what keeps the PDF viewer from opening.
        Environment.SetEnvironmentVariable("BROWSER", "true")
        Drivers.Load(Path.Combine(Example, "Drivers3.xml"))
        Dim serial As SerPort = master.Ports.OfType(Of SerPort)().Single()
        serial.DriverTreeNode = New DriverTreeNode("Example", "Projector PJ-1", "1.0")
        Dim trigger As New ButtonTrigger(1, "Button 1", 1, "SV-560", ButtonTriggerType.Toggle)
        master.Triggers.Triggers.Add(trigger)
        ' This action uses the port's current driver, so the exchange has to rewrite its command
        ' bytes.
        trigger.AddAction(New PortAction With {.PortAddress = serial.PortAddress, .DriverManufacturer = "Example", .DriverModel = "Projector PJ-1", .DriverRevision = "1.0", .DriversCommandName = "Power On"})
        Try
            ' The exchange log is written to the current directory, so that directory is pointed
            ' at the fresh temp folder.
            Environment.CurrentDirectory = dir
            ClickWithDialog(Row(Of Label)(serial), Sub(d)
                                                       Dim tree = d.Controls.OfType(Of TreeView)().Single()
                                                       ' This selects the first leaf three levels down the
                                                       ' driver tree.
                                                       tree.SelectedNode = tree.Nodes(0).Nodes(0).Nodes(0)
                                                   End Sub)
            Dim pdf = PdfSharp.Pdf.IO.PdfReader.Open(Path.Combine(dir, "AVResourceExcahngeLog.pdf"), PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import)
            Assert.Equal(1, pdf.PageCount)
            ' After the exchange, the "Power On" command holds the bytes "PWR ON" followed by a
            ' carriage return.
            Assert.Equal("PWR ON" & vbCr, Encoding.ASCII.GetString(CType(trigger.ActionList(0), PortAction).DriversCommandBytes))
        Finally
            ' The current directory is moved away first, so the temp folder is no longer in use
            ' when it is deleted.
            Environment.CurrentDirectory = AppContext.BaseDirectory
            Directory.Delete(dir, True)
        End Try
    End Sub

    ''' <summary>
    ''' Web settings typed into WebForm come out in the site that the configuration export
    ''' generates in the working directory's GL folder.
    ''' </summary>
    <Fact>
    Public Sub WebSettingsReachGeneratedSite()
        Dim dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(Path.Combine(dir, "GL", "TelvilorFiles"))
        Directory.CreateDirectory(Path.Combine(dir, "Devices"))
        ' The layouts are copied so that the keypad is loaded from the test folder's Devices
        ' directory.
        For Each layout As String In Directory.GetFiles(Path.Combine(Example, "Devices"))
            File.Copy(layout, Path.Combine(dir, "Devices", Path.GetFileName(layout)))
        Next
        ' The keypad is module 2, which is why its ports appear under [Device_Ports:2] in the ini.
        master.ControlModules.Add(New ControlModule(New ControlDevice(dir & "\Devices\RC-4K.xml"), 2))
        Try
            Using web As New WebForm()
                web.PopulateWebSettings(master, dir & "\GL\TelvilorFiles\")
                Field(Of TextBox)(web, "txtRoomName").Text = "Board Room"
                Field(Of ComboBox)(web, "cmbxWeekStart").SelectedItem = "Sunday"
            End Using
            Dim files As New List(Of String)
            ' This timer confirms any MessageDialog that the generation shows.
            Dim timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick, Sub()
                                       For Each dlg In Application.OpenForms.OfType(Of KMain.MessageDialog)().ToList()
                                           dlg.DialogResult = DialogResult.OK
                                       Next
                                   End Sub
            timer.Start()
            ' GeneratingWebFiles is looked up by name on MeldeRel.ConnectionMethods and called
            ' with Nothing as target, so it is static. It is passed two StringBuilders, the
            ' master, the folder, an empty string, and the files list that it fills.
            Dim generate = GetType(MainForm).Assembly.GetType("MeldeRel.ConnectionMethods").GetMethod("GeneratingWebFiles")
            Assert.True(generate.Invoke(Nothing, {New StringBuilder(), New StringBuilder(), master, dir, "", files}))
            Dim page As String = File.ReadAllText(Path.Combine(dir, "GL", "WebAccess", "master.htm"))
            Assert.Contains("Board Room", page)
            Assert.Contains("Digital Out", page)
            Dim ini As String = File.ReadAllText(Path.Combine(dir, "GL", "TelvilorFiles", "TelvilorConf.ini"))
            Assert.Contains("FirstDayOfWeek=Sunday", ini)
            ' The keypad has no ADIO ports, so its own port section lists none of the master's.
            Assert.DoesNotContain("ADIO", ini.Substring(ini.IndexOf("[Device_Ports:2]")))
            Assert.Contains(files, Function(f) f.EndsWith("master.htm"))
            timer.Dispose()
        Finally
            Directory.Delete(dir, True)
        End Try
    End Sub
End Class
