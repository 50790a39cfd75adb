Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports Microsoft.Win32
Imports MeldeRel

''' <summary>
''' The old stack (frmMain and the dialogs around it) opened as the program opens each window,
''' with the device stand-in on loopback.
''' </summary>
<Collection("MeldeRel")>
Public Class OldFormsTests
    ''' <summary>
    ''' This is the same example folder the other classes use, here for the driver library.
    ''' </summary>
    Private Shared ReadOnly Example As String = Path.GetFullPath(Path.Combine(AppContext.BaseDirectory, "../../../../../004_MeldeRel/example"))

    ''' <summary>
    ''' ShowDialog blocks until Closing's timer closes the window. Using then disposes the window.
    ''' </summary>
    Private Shared Sub Modal(f As Form)
        Using f
            f.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' User controls are not forms, so each is placed on a plain Form to be shown modally.
    ''' </summary>
    Private Shared Function Hosting(c As Control) As Form
        Dim f As New Form()
        f.Controls.Add(c)
        Return f
    End Function

    ''' <summary>Runs the job, closing each modal window it opens; returns their names (a message box with its text).</summary>
    Private Shared Function Closing(job As Action) As List(Of String)
        ' Names are added in the order windows are closed. Each job's ShowDialog returns before
        ' the next one starts, so that is also the order in which they were opened.
        Dim shown As New List(Of String)
        Using timer As New Timer With {.Interval = 200}
            AddHandler timer.Tick, Sub()
                                       Dim f = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(x) x.Modal)
                                       If f Is Nothing Then Return
                                       ' For a plain host Form, the name of its first control is
                                       ' reported instead, so hosted user controls are listed by
                                       ' their own type.
                                       shown.Add(If(f.GetType() Is GetType(Form), f.Controls(0), f).GetType().Name & CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(f)))
                                       f.Close()
                                   End Sub
            timer.Start()
            job()
        End Using
        Return shown
    End Function

    <Fact>
    Public Sub OldWindowsOpenWithoutErrorAndDiscoverOnLoopback()
        ' The test host reads no App.config: discovery is pointed at this machine, as
        ' MeldeRel.exe.config does, before any window that discovers is made.
        Dim settings = CType(GetType(CommSocket).Assembly.GetType("MeldeRel.My.MySettings").GetProperty("Default").GetValue(Nothing), System.Configuration.ApplicationSettingsBase)
        settings("DiscoveryAddress") = "127.0.0.1"
        Dim unit As New Device.Unit(6146, 6147, 6148)
        ' Binding on loopback port 50000 catches the discovery datagram. The one-second timeout
        ' makes Receive throw instead of hanging when nothing arrives.
        Dim discovery As New UdpClient(New IPEndPoint(IPAddress.Loopback, 50000))
        discovery.Client.ReceiveTimeout = 1000
        Dim errors As New List(Of String)
        ' Exceptions from window handlers are collected through ThreadException instead of
        ' stopping the run.
        Dim onError As Threading.ThreadExceptionEventHandler = Sub(s, e) errors.Add(e.Exception.ToString())
        Dim cs As CommSocket = CommSocket.GetInstance()
        ' The connection is saved because the AdvancedDeviceDetailsDlg entry replaces it. Finally
        ' puts it back.
        Dim connection As ConnectionDetails = cs.connection
        Drivers.Load(Path.Combine(Example, "Drivers3.xml"))
        ' The first revision of the first device of the first vendor feeds the driver dialogs that
        ' need one.
        Dim revision As Revision = Drivers.GetInstance().Vendors(0).Devices(0).Revisions(0)
        ' Each key must equal the type name that Closing reports for its window. The assertion
        ' compares the key sequence with the reported names in order.
        Dim opens As New Dictionary(Of String, Action) From {
            {"frmMain", Sub() Modal(New frmMain())},
            {"ConnectDeviceDlg", Sub() Modal(New ConnectDeviceDlg())},
            {"LoadFWUpgrade", Sub() Modal(New LoadFWUpgrade())},
            {"LoadFirmwareUpgrade", Sub() Modal(New LoadFirmwareUpgrade())},
            {"ManageDriversDlg", Sub() Modal(New ManageDriversDlg())},
            {"DriverTable", Sub() Modal(New DriverTable With {.TableName = "", .CurrentRevision = revision})},
            {"QueryDetails", Sub() Call New QueryDetails().ShowDialog(New ManageDriversDlg With {.Tag = revision.Queries(0)})},
            {"EditCommandDlg", Sub() Modal(New EditCommandDlg())},
            {"FindCommandDlg", Sub() Call New FindCommandDlg().ShowDialog(revision.Commands)},
            {"DuplicateCommandDlg", Sub() Modal(New DuplicateCommandDlg())},
            {"GenericInputBox", Sub() GenericInputBox.ShowDialog("Name", "Name", "", 10, "")},
            {"SiteManagerDlg", Sub() Modal(New SiteManagerDlg())},
            {"FormatConverterFrm", Sub() Modal(New FormatConverterFrm())},
            {"ImportForeignDriversDlg", Sub() Modal(New ImportForeignDriversDlg())},
            {"AdvancedDeviceDetailsDlg", Sub()
                                             ' It reads the connected unit on load.
                                             cs.connection = New ConnectionDetails(GeneralComm.CommunicationMethods.Ethernet_UDP, "127.0.0.1", 6147, 0)
                                             ' The connection is set before the dialog is created,
                                             ' because the dialog reads the unit when it loads.
                                             Modal(New AdvancedDeviceDetailsDlg())
                                         End Sub},
            {"Audio", Sub() Modal(New Audio())},
            {"VolumeProperties", Sub() Modal(New VolumeProperties())},
            {"BacklightColorSelectionDialog", Sub() Modal(New BacklightColorSelectionDialog())},
            {"LabelForButton", Sub() Modal(Hosting(New LabelForButton()))},
            {"LargeFaceButton", Sub() Modal(Hosting(New LargeFaceButton()))}}
        AddHandler Application.ThreadException, onError
        Try
            ' All windows open one after another inside a single job, so one timer closes each of
            ' them in turn.
            Assert.Equal(opens.Keys, Closing(Sub() opens.Values.ToList().ForEach(Sub(open) open())))
            Assert.Empty(errors)
            ' The first datagram the socket receives must match the expected bytes. If none came,
            ' the timeout fails the test.
            Assert.Equal(New Byte(6) {}, discovery.Receive(New IPEndPoint(IPAddress.Any, 0)))
        Finally
            ' The handler is removed and the connection restored even when an assertion failed.
            RemoveHandler Application.ThreadException, onError
            cs.connection = connection
            discovery.Close()
            unit.Stop()
        End Try
    End Sub

    ''' <summary>
    ''' The Driver Manager, as MainForm opens it, saves the drivers where frmMain's default instance
    ''' names them: in the working directory.
    ''' </summary>
    <Fact>
    Public Sub DriverManagerSavesIntoTheWorkingDirectory()
        Dim dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(dir)
        Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\Telvilor\Telvilor K-Config2")
        Dim old As Object = key.GetValue("WorkingDirectory")
        key.SetValue("WorkingDirectory", dir)
        ' The default-instance holder is fetched once so that Try can reset it.
        Dim forms As Object = GetType(frmMain).Assembly.GetType("MeldeRel.My.MyProject").GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Try
            ' Made anew, as on the program's first read of it.
            forms.GetType().GetProperty("frmMain").SetValue(forms, Nothing)
            Drivers.Load(Path.Combine(Example, "Drivers3.xml"))
            ' The manager is shown modelessly, so Closing should report no window. An error box
            ' would show up in the list.
            Assert.Empty(Closing(Sub()
                                     Using dlg As New ManageDriversDlg()
                                         dlg.Show()
                                         ' OK saves the library to the file name that the new
                                         ' frmMain default instance built from the registry
                                         ' folder.
                                         CType(dlg.GetType().GetProperty("btnOK", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dlg), Button).PerformClick()
                                     End Using
                                 End Sub))
            Assert.True(File.Exists(Path.Combine(dir, "Drivers3.xml")))
        Finally
            ' The registry value is put back, or removed if it did not exist before.
            If old Is Nothing Then key.DeleteValue("WorkingDirectory") Else key.SetValue("WorkingDirectory", old)
            key.Close()
            Directory.Delete(dir, True)
        End Try
    End Sub
End Class
