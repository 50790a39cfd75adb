' Handles projects for the main form: it loads and saves project archives, keeps the
' recent-projects list, sets up working folders and reconnects the device. Opening a project goes
' from the menu handler through LoadProject to LoadKPR. LoadKPR extracts the archive into a temp
' folder, loads the .cfg through LoadConfiguration, imports the .drv files, and runs the driver,
' command and reply checks. It then refreshes the recent list, which is stored in user settings
' and rebuilt into the File menu. Save As does the reverse: it stages the .cfg and drivers in a
' temp folder and zips them. The methods share the master controller, currentConfig,
' currentProjectFile and the paths that SetMainDirectory derives from mainDirectory.
Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.Reflection.Assembly
Imports DriverManager
Imports System.Threading
Imports KComm
Imports KComm.Connections
Imports KMain.KForms
Imports KMain.KControls
Imports TelvilorIRCode
Imports KMain
Imports KPacket
Imports Microsoft.Win32


Partial Public Class MainForm

    Inherits KFormBaseNoCorners

#Region "Fields"

#End Region

#Region "Properties"

#End Region

#Region "Methods"
    ' Function checks the current configuration for drivers used in output ports.
    ' returns a dictionary of driver manufacturer_model_revision, and the corresponding DriverManager.Revision
    Private Function GetDriversInUse() As Dictionary(Of String, Revision)
        ' Check for null Master Controller
        If _activeMasterController Is Nothing Then Return Nothing

        ' Collect used drivers
        Dim usedDrivers As New Dictionary(Of String, Revision)

        ' Go through all output port actions of the triggers
        For Each curTrigger As BasicTrigger In _activeMasterController.Triggers.Triggers
            ' Only PortAction entries of the trigger's action list are visited; other action kinds
            ' add no driver.
            For Each curAction As PortAction In From curAction1 In curTrigger.GetActionList Where TypeOf curAction1 Is PortAction
                ' The lookup runs before the emptiness test, so the stored value is Nothing
                ' whenever the driver manager has no matching vendor, device and revision.
                Dim curRevision As Revision = GetDriverRevision(curAction.DriverManufacturer, curAction.DriverModel,
                                                                curAction.DriverRevision)

                ' An entry is skipped only when all three names are empty; a partly filled one
                ' still gives a key, for example "Vendor__" when model and revision are empty.
                If Not (String.IsNullOrEmpty(curAction.DriverManufacturer) And
                        String.IsNullOrEmpty(curAction.DriverModel) And
                        String.IsNullOrEmpty(curAction.DriverRevision)) Then
                    ' Keys have the form manufacturer_model_revision, such as "Vendor_Model_1.0".
                    ' CheckDriversExist builds the same form from the driver manager, so both must
                    ' stay in step.
                    Dim curKey As String = curAction.DriverManufacturer & "_" & curAction.DriverModel _
                                       & "_" & curAction.DriverRevision
                    ' The first occurrence of a key wins; later actions with the same driver keep
                    ' the revision found first.
                    If Not usedDrivers.ContainsKey(curKey) Then usedDrivers.Add(curKey, curRevision)
                End If
            Next
            ' These two trigger kinds carry their own PortAction apart from the action list, so
            ' their driver is collected separately.
            If curTrigger.Type = TriggerType.MonitorEvents Or curTrigger.Type = TriggerType.Query Then
                Dim curPortAction As PortAction
                If curTrigger.Type = TriggerType.MonitorEvents Then
                    ' The cast relies on the Type value matching the object's class; a mismatch
                    ' throws InvalidCastException.
                    Dim myTrigger As MonitorEventsTrigger = DirectCast(curTrigger, MonitorEventsTrigger)
                    curPortAction = myTrigger.PortAction
                Else
                    Dim myTrigger As QueryTrigger = DirectCast(curTrigger, QueryTrigger)
                    curPortAction = myTrigger.PortAction
                End If

                Dim curRevision As Revision = GetDriverRevision(curPortAction.DriverManufacturer,
                                                                curPortAction.DriverModel,
                                                                curPortAction.DriverRevision)
                If Not (String.IsNullOrEmpty(curPortAction.DriverManufacturer) And
                        String.IsNullOrEmpty(curPortAction.DriverModel) And
                        String.IsNullOrEmpty(curPortAction.DriverRevision)) Then
                    Dim curKey As String = curPortAction.DriverManufacturer & "_" & curPortAction.DriverModel _
                                       & "_" & curPortAction.DriverRevision
                    If Not usedDrivers.ContainsKey(curKey) Then usedDrivers.Add(curKey, curRevision)
                End If
            End If
        Next

        ' Go through the ports of the active control module
        For Each curPort As GeneralPort In From curPort1 In _projectNavigator.ActiveControlModule.Ports _
                                             Where curPort1.DriverTreeNode IsNot Nothing
            ' Ports of the control module open in the navigator are read first; where the same
            ' ports also appear under the master's modules below, the ContainsKey test keeps one
            ' entry.
            Dim curRevision As Revision = GetDriverRevision(curPort.DriverTreeNode.strVendor,
                                                            curPort.DriverTreeNode.strDevice,
                                                            curPort.DriverTreeNode.strRevision)

            If Not (String.IsNullOrEmpty(curPort.DriverTreeNode.strVendor) And
                    String.IsNullOrEmpty(curPort.DriverTreeNode.strDevice) And
                    String.IsNullOrEmpty(curPort.DriverTreeNode.strRevision)) Then

                Dim curKey As String = curPort.DriverTreeNode.strVendor & "_" & curPort.DriverTreeNode.strDevice _
                                   & "_" & curPort.DriverTreeNode.strRevision
                If Not usedDrivers.ContainsKey(curKey) Then usedDrivers.Add(curKey, curRevision)
            End If
        Next

        ' Go through the ports of all control modules
        For Each curPort As GeneralPort In From curModule As ControlModule In _activeMasterController.ControlModules _
                                             From curPort1 As GeneralPort In curModule.Ports _
                                             Where curPort1.DriverTreeNode IsNot Nothing _
                                             Select curPort1
            ' Every module of the master controller is flattened into one port sequence; ports
            ' without a driver node are filtered out before any lookup.
            Dim curRevision As Revision =
                    GetDriverRevision(curPort.DriverTreeNode.strVendor, curPort.DriverTreeNode.strDevice,
                                      curPort.DriverTreeNode.strRevision)
            If Not (String.IsNullOrEmpty(curPort.DriverTreeNode.strVendor) And
                    String.IsNullOrEmpty(curPort.DriverTreeNode.strDevice) And
                    String.IsNullOrEmpty(curPort.DriverTreeNode.strRevision)) Then
                Dim curKey As String = curPort.DriverTreeNode.strVendor & "_" & curPort.DriverTreeNode.strDevice _
                                       & "_" & curPort.DriverTreeNode.strRevision
                If Not usedDrivers.ContainsKey(curKey) Then usedDrivers.Add(curKey, curRevision)
            End If
        Next
        ' An empty dictionary means no driver was found. Nothing is returned only when no master
        ' controller is active.
        Return usedDrivers
    End Function

    ' Function checks for the specified driver model  by either returning the DriverManager revision
    ' or null if not found.
    Private Function GetDriverRevision(ByVal curVendor As String, ByVal curDevice As String,
                                       ByVal curRevision As String) As Revision
        ' Names are compared exactly and case-sensitively against the driver manager's vendor
        ' list.
        Dim myVendors As List(Of Vendor) = Drivers.GetInstance().GetVendors()
        For Each curVen As Vendor In From ven As Vendor In myVendors _
                                     Where ven.Name = curVendor
            For Each curDevc As Device In From myDevice As Device In curVen.Devices _
                                          Where myDevice.Name = curDevice
                ' Returns from inside the first device whose name matches, so a later device with
                ' the same name under any vendor is never searched, even when this revision lookup
                ' gives Nothing.
                Dim foundRevision As Revision = (From myRevision As Revision In curDevc.Revisions _
                                                Where myRevision.Name = curRevision).FirstOrDefault()
                Return foundRevision
            Next
        Next
        ' Reached when no vendor or no device of that vendor matches.
        Return Nothing
    End Function

    ''' <summary>
    ''' Writes one .drv file named after the key into folderPath. drvRevision must not be Nothing,
    ''' because its settings are read directly.
    ''' </summary>
    Private Sub SaveDriverInUseForCurConfiguration(ByVal driverFileName As String, ByVal drvRevision As Revision,
                                                   ByVal folderPath As String)
        ' The key is split on "_", and parts 0 and 1 are taken as manufacturer and model:
        ' "Vendor_Model_1.0" gives "Vendor" and "Model". An underscore inside a name shifts these
        ' parts.
        Dim curSplit = driverFileName.Split("_"c)
        Dim driverFileNameFull = folderPath & "\" & driverFileName & ".drv"
        Dim curManuf As String = curSplit(0)
        Dim curModel As String = curSplit(1)
        Dim curDriver As New Driver()
        curDriver.DriverDate = drvRevision.CreationDate
        ' The revision's numeric serial settings are cast to the Driver enums, so each value must
        ' be a member of its enum to be meaningful.
        curDriver.Serial_BaudRate = CType(drvRevision.SerialSettings.BaudRate, SerialBaudRates)
        curDriver.Serial_DataBits = CType(drvRevision.SerialSettings.DataBits, SerialDataBits)
        curDriver.Serial_Parity = drvRevision.SerialSettings.Parity
        curDriver.Serial_StopBits = CType(drvRevision.SerialSettings.StopBits, SerialStopBits)
        ' Only a failed write is reported; success needs no action.
        If Drivers.GetInstance().WriteDriverFile(driverFileNameFull, curManuf, curModel, drvRevision, curDriver) Then
        Else
            ErrorDialog.ShowDialog(Me, "Driver file creation failed", True)
        End If
    End Sub

    ''' <summary>
    ''' Loads into a fresh Configuration so that a failed parse never touches currentConfig
    ''' directly.
    ''' </summary>
    Private Function LoadConfiguration(ByVal fileName As String) As Boolean
        Dim myConfiguration As Configuration = New Configuration()
        Dim lastConfig As Configuration = New Configuration()
        Dim MACEmpty As Boolean = True
        ' On success the loaded object replaces currentConfig.
        If Configuration.Load(myConfiguration, fileName) Then
            lastConfig = currentConfig
            currentConfig = myConfiguration

            Return True
        Else
            ' lastConfig only receives currentConfig in the success branch, so after a failed load
            ' currentConfig is an empty new Configuration rather than the one before.
            currentConfig = lastConfig

            Return False
        End If
    End Function

    ''' <summary>
    ''' Only the master controller is put into the saved configuration; WithEn is passed through
    ''' unchanged, and Save As passes False.
    ''' </summary>
    Private Sub SaveConfiguration(ByVal fileName As String, ByVal WithEn As Boolean)
        Dim conf As New Configuration
        conf.master = _activeMasterController
        Configuration.Save(conf, fileName, WithEn)
    End Sub

    ''' <summary>
    ''' Rebuilds the "Recent Projects" submenu from settings, showing only distinct, non-null paths
    ''' whose files still exist.
    ''' </summary>
    Private Sub PopulateMenuRecentProjects()
        'Populate Recent Projects
        Try
            ' With no stored paths the menu is left unchanged.
            If My.Settings.ResentProjectCollection IsNot Nothing AndAlso My.Settings.ResentProjectCollection.Count > 0 Then
                Dim projectCollection As New List(Of String) _
                    ((From s As String In My.Settings.ResentProjectCollection Where s IsNot Nothing).Distinct())
                ' The submenu is created or refreshed only if at least one stored file still
                ' exists on disk.
                Dim projectListExists As Integer =
                        (From x As String In projectCollection Where File.Exists(x)).Count()
                If projectListExists > 0 Then

                    'for File Menu - find "Recent Projects", if - doen't exist, create it.
                    Dim recentProjectMenuitem As ToolStripMenuItem =
                            (From item As ToolStripMenuItem In
                                 fileToolStripMenuItem.DropDownItems.OfType(Of ToolStripMenuItem)()
                             Where item.Text = "Recent Projects").FirstOrDefault()
                    If recentProjectMenuitem Is Nothing Then
                        ' Both inserts go before the last two File menu items. With items
                        ' [A,B,C,D], the separator lands at index 2, giving [A,B,S,C,D], and the
                        ' submenu then at index 3, giving [A,B,S,R,C,D].
                        fileToolStripMenuItem.DropDownItems.Insert(fileToolStripMenuItem.DropDownItems.Count - 2,
                                                                   New ToolStripSeparator)
                        recentProjectMenuitem = New ToolStripMenuItem("Recent Projects")
                        fileToolStripMenuItem.DropDownItems.Insert(fileToolStripMenuItem.DropDownItems.Count - 2,
                                                                   recentProjectMenuitem)
                    End If

                    ' The submenu is cleared before it is refilled, so repeated calls do not
                    ' duplicate entries.
                    recentProjectMenuitem.DropDownItems.Clear()

                    ' List order is kept, and UpdateMenuRecentProjects stores the most recent
                    ' project first.
                    For Each projectPath As String In From projectFile As String In projectCollection Where File.Exists(projectFile)
                        Dim projectItem As ToolStripMenuItem = New ToolStripMenuItem(projectPath)
                        ' The open handler reads the path back from the item's Text, so the item
                        ' text must stay the full file path.
                        AddHandler projectItem.Click, AddressOf OpenProjectToolStripMenuItem_Click
                        recentProjectMenuitem.DropDownItems.Add(projectItem)
                    Next
                End If
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Moves projectFileName to the top of the stored list, keeps at most MaxProjectNumber entries,
    ''' saves settings and rebuilds the menu.
    ''' </summary>
    Private Sub UpdateMenuRecentProjects(ByVal projectFileName As String)
        Dim MaxProjectNumber As Integer = 10
        If Not String.IsNullOrEmpty(projectFileName) Then
            ' A settings collection that was never saved is Nothing and must be created before
            ' Add.
            If My.Settings.ResentProjectCollection Is Nothing Then
                My.Settings.ResentProjectCollection = New Specialized.StringCollection
            End If

            ' Nulls and duplicates are removed first. Paths are compared with ordinal,
            ' case-sensitive equality, so differently cased paths count as separate entries.
            If My.Settings.ResentProjectCollection.Count > 0 Then
                ' Filled - Check if exists?

                Dim projectCollection As New List(Of String) _
                    ((From s As String In My.Settings.ResentProjectCollection Where s IsNot Nothing).Distinct())

                ' A new path pushes out the oldest entry once the list is full: with 10 stored,
                ' the 10th is dropped and the new one goes in at index 0, leaving 10. A known path
                ' is only moved to the top.
                If Not projectCollection.Contains(projectFileName) Then
                    ' New projects are inserted on the top of the most recent project list
                    If projectCollection.Count >= MaxProjectNumber Then
                        projectCollection.Remove(projectCollection.Last())
                    End If
                Else
                    projectCollection.Remove(projectFileName)
                End If

                projectCollection.Insert(0, projectFileName)

                ' Update project settings (with the new list)
                My.Settings.ResentProjectCollection.Clear()
                ' The settings collection is refilled in the new order, since it is what persists
                ' between runs.
                For Each projectPath As String In projectCollection
                    My.Settings.ResentProjectCollection.Add(projectPath)
                Next
            Else
                ' Empty - Add
                My.Settings.ResentProjectCollection.Add(projectFileName)
            End If

            ' Save Settings
            My.Settings.Save()
            ' The menu is rebuilt after saving, so it shows the list just written.
            PopulateMenuRecentProjects()
        Else
            ' An empty or null name changes nothing.
            Return
        End If
    End Sub

    ''' <summary>
    ''' Sets the root folder and every path derived from it; other methods read these fields, so
    ''' this must run before loading or saving anything.
    ''' </summary>
    Private Sub SetMainDirectory(ByVal dirPath As String)
        mainDirectory = dirPath

        If _projectNavigator IsNot Nothing Then
            ' The navigator keeps its own copy of the root folder and is updated only if it
            ' already exists.
            _projectNavigator.MainDirectory = mainDirectory
        End If

        ' Each default file name is the root folder joined with "\" and the file name, for example
        ' "D:\Work" and "drivers.xml" give "D:\Work\drivers.xml".
        defaultSettingsFileName = mainDirectory & "\" & defaultSettingsFile
        defaultDriversFileName = mainDirectory & "\" & defaultDriversFile
        defaultConfigFileName = mainDirectory & "\" & defaultConfigFile

        GLTelvilorFilesFolder = mainDirectory & "\GL\TelvilorFiles\"
        GLTelvilorConfPath = mainDirectory & "\GL\TelvilorFiles\TelvilorConf.ini"
        WebAccessFolderPath = mainDirectory & "\GL\WebAccess"
        GLFolder = mainDirectory & "\GL\"
        ' Devices is created only together with GL\TelvilorFiles, so if GL\TelvilorFiles already
        ' exists a missing Devices folder is not created here.
        If Not Directory.Exists(mainDirectory & "\GL\TelvilorFiles") Then
            Directory.CreateDirectory(mainDirectory & "\GL\TelvilorFiles")
            Directory.CreateDirectory(mainDirectory & "\Devices")
        End If

        Try
            ' The process working folder becomes the root, which is where the open and save
            ' dialogs start. Both calls share one Try, so if changing the folder throws, the
            ' default driver file name is not set either.
            Directory.SetCurrentDirectory(mainDirectory)

            Drivers.SetDefaultDriverFileName(defaultDriversFileName)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Reads the working folder from the current user's registry. It returns an empty string when
    ''' the key or the value is missing or reading fails.
    ''' </summary>
    Friend Shared Function GetWorkingDirectory() As String
        Dim workingDir = String.Empty
        Try
            Dim deviceKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\Telvilor\Telvilor K-Config2")
            If deviceKey IsNot Nothing Then
                Dim keyValue As Object = deviceKey.GetValue("WorkingDirectory")
                If keyValue IsNot Nothing Then
                    workingDir = keyValue.ToString()
                Else
                    workingDir = ""
                End If
                ' The key is closed only on the normal path; an exception before this line leaves
                ' closing to the runtime.
                deviceKey.Close()
            Else
                workingDir = ""
            End If
        Catch ex As Exception
        End Try

        Return workingDir
    End Function

    ''' <summary>
    ''' Deletes the files directly inside the web-access folder but not its subfolders, and creates
    ''' the folder if missing. A file that cannot be deleted is skipped.
    ''' </summary>
    Private Sub EmptyWebAccessDir()
        If Directory.Exists(WebAccessFolderPath) Then
            For Each filename As String In Directory.GetFiles(WebAccessFolderPath)
                Try
                    File.Delete(filename)
                Catch ex As Exception
                End Try
            Next
        Else
            Directory.CreateDirectory(WebAccessFolderPath)
        End If
    End Sub

    ''' <summary>
    ''' Shows the load-file menu entry and its separator, which start hidden.
    ''' </summary>
    Private Sub SetHiddenPropertiesToVisible()
        ToolStripSeparatorLoadFileToDevice.Visible = True
        LoadFileToDeviceToolStripMenuItem.Visible = True
    End Sub

    Private Sub LoadProject(ByVal filename As String)
        ' Nothing comes from a cancelled open dialog and means no action.
        If filename Is Nothing Then
            Return
        Else
            LoadKPR(filename)
            ' The recent list is updated whatever the outcome of LoadKPR, which reports failures
            ' only through dialogs.
            UpdateMenuRecentProjects(filename)
        End If
    End Sub

    Private Sub LoadKPR(ByVal filename As String)
        Dim KPR As Boolean = False
        Dim project_name As String
        Dim mainCFGName As String
        Dim GLDir As String
        GLDir = mainDirectory
        ' mainCFGName is the file name without folder and extension, so
        ' "C:\Projects\Room.kpr" gives "Room". It is the fallback name of the .cfg inside the
        ' archive and the name shown in the title bar.
        mainCFGName = Path.GetFileNameWithoutExtension(filename)
        ' Extraction goes to a fixed folder under the root, so an earlier extraction that was not
        ' deleted can still hold files there.
        Dim tempFolder As String = GLDir & "\TelvilorTempFolder"
        Try
            SimpleUnzip.UnzipDirectory(filename, tempFolder)
        Catch
            ' A damaged archive extracts no .cfg, so the load below fails and says so.
        End Try
        Try
            ' info.txt is expected to hold "key=name.ext"; the text after the first "=" loses its
            ' extension, so "Project=Room.cfg" gives "Room". With no "=" or no ".", indexing or
            ' Substring throws and the catch uses the archive name.
            Dim infoTxt As String = IO.File.ReadAllText(tempFolder & "\info.txt")
            Dim st As String() = infoTxt.Split(New Char() {"="c})
            project_name = st(1)
            Dim index As Integer
            index = project_name.LastIndexOf(".")
            project_name = project_name.Substring(0, index)
            ' The .cfg path is resolved and must stay inside the temp folder; a name such as
            ' "..\x" resolves outside it and is replaced by the archive name.
            Dim baseFullPath As String = Path.GetFullPath(tempFolder).TrimEnd("\"c) & "\"
            Dim cfgFullPath As String = Path.GetFullPath(Path.Combine(tempFolder, project_name & ".cfg"))
            If Not cfgFullPath.StartsWith(baseFullPath, StringComparison.OrdinalIgnoreCase) Then
                project_name = mainCFGName
            End If
        Catch
            project_name = mainCFGName
        End Try
        Try
            ' Only the .cfg named in info.txt, or the fallback name, is loaded; other .cfg files
            ' in the archive are ignored.
            If (LoadConfiguration(tempFolder & "\" & project_name & ".cfg")) Then

                ' The overwrite mode is set before the imports below so that it governs how each
                ' imported driver meets an existing one.
                Drivers.GetInstance().SetOverwriteMode(Drivers.OVERWRITE_MODE_NA)
                Dim contents As String() = System.IO.Directory.GetFiles(tempFolder)
                For Each filePath As String In contents
                    Dim shortFileName As String = filePath.Substring(filePath.LastIndexOf("\") + 1, filePath.Length - filePath.LastIndexOf("\") - 1)
                    ' Any path containing ".drv" is imported, wherever that text appears in the
                    ' name.
                    If filePath.Contains(".drv") Then
                        Drivers.GetInstance().AddDriverFromFile(filePath)
                    End If

                Next
                ' The combined driver set is written to the default drivers file only if it holds
                ' at least one vendor.
                If Drivers.GetInstance().GetVendors.Count > 0 Then
                    Drivers.Save(defaultDriversFileName)
                End If
                ' The archive's command tree is merged in after the drivers, so its commands sit
                ' beside the imported drivers.
                Drivers.GetInstance().CombineCommandsTreeXml(tempFolder & "\driversTree.xml")
                Try
                    ' The temp folder is removed only after a successful load, and a failed delete
                    ' is ignored.
                    Directory.Delete(tempFolder, True)
                Catch ex As Exception
                End Try

                currentProjectFile = filename
                ' The title uses the archive name, not the name from info.txt.
                Me.Text = "Telvilor K-Config" & " - " + mainCFGName
                KPR = True
            Else
                ErrorDialog.ShowDialog(Me, "Configuration load failed", True)
                Call DisconnectMaster()
            End If
            ' Panels are refreshed on success and on failure, so they show either the new
            ' configuration or the emptied one.
            DockerPanelsPopulate()
            If (KPR) Then
                ' With "And" all three checks always run and each can show its own dialog; the
                ' success message appears only if all three pass.
                If CheckDriversExist() And CheckCommandsExist() And CheckMonitorEvents() Then
                    MessageDialog.ShowDialog(Me, "Load Configuration", _
                                                  "Configuration loaded successfully", 1, False)
                End If
            End If

        Catch exceptionError As Exception
            ' Any exception during loading or checking ends in an error dialog and a disconnect.
            ErrorDialog.ShowDialog(Me, "Configuration load failed" + exceptionError.Message, True)
            Call DisconnectMaster()
        End Try
    End Sub

    ''' <summary>
    ''' Compares the driver keys used by the configuration with every vendor_device_revision key
    ''' known to the driver manager, which by now includes drivers imported from the archive.
    ''' </summary>
    Private Function CheckDriversExist() As Boolean
        'check the current configuration for drivers used in output ports.
        Dim DriverList = (From x In GetDriversInUse() Select x.Key).ToList()
        Dim DriversInProject = (From curVendor In Drivers.GetInstance.Vendors From curDriver In curVendor.Devices From curRevision In curDriver.Revisions Select (curVendor.Name + "_" + curDriver.Name + "_" + curRevision.Name)).Distinct().ToList()
        Dim MissingDrivers = (From curDriver In DriverList Where Not DriversInProject.Contains(curDriver)).ToList()

        ' One missing driver gets the singular text; Aggregate joins several names with line
        ' breaks.
        If MissingDrivers.Count = 1 Then
            MessageDialog.ShowDialog(Me, "Load Configuration", "The driver:" & vbNewLine & _
                     MissingDrivers.Aggregate(Function(first, second) first & vbNewLine & second) & vbNewLine & _
                      "is missing in the Project File", MissingDrivers.Count + 2, False)
        ElseIf MissingDrivers.Count > 1 Then
            MessageDialog.ShowDialog(Me, "Load Configuration", "The drivers:" & vbNewLine & _
                      MissingDrivers.Aggregate(Function(first, second) first & vbNewLine & second) & vbNewLine & _
                       "are missing in the Project File", MissingDrivers.Count + 2, False)
        End If
        ' True only when every used driver key is known.
        Return MissingDrivers.Count = 0

    End Function

    ''' <summary>
    ''' Generating the port definition and main script files fills CommandNotInDriverList, so the
    ''' list is read only after both Produce calls have run.
    ''' </summary>
    Private Function CheckCommandsExist() As Boolean

        Dim KScript As New KScript(_activeMasterController, mainDirectory, True)
        KScript.ProducePortDefIniFile()
        KScript.ProduceMainKscFile()
        ' A list that is Nothing counts the same as an empty one, meaning no command is missing.
        If KScript.CommandNotInDriverList IsNot Nothing AndAlso KScript.CommandNotInDriverList.Count > 0 Then

            MessageDialog.ShowDialog("Open Project Error", _
                                     "Commands are missing in Driver" + ControlChars.Cr + ControlChars.Cr + "Details :" + ControlChars.Cr + _
                                     KScript.CommandNotInDriverList.Aggregate(Function(first, second) first & ControlChars.Cr & second) + ControlChars.Cr + ControlChars.Cr, 6 + _
                                     KScript.CommandNotInDriverList.Count, True)
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Reports monitor-event replies that the master controller finds missing; with no controller
    ''' loaded the check fails without a dialog.
    ''' </summary>
    Private Function CheckMonitorEvents() As Boolean

        If _activeMasterController IsNot Nothing Then
            Dim MonitorEventMissingReply As List(Of String) = _activeMasterController.GetMonitorEventMissingReplies()

            If MonitorEventMissingReply.Count > 0 Then

                MessageDialog.ShowDialog("Open Project Error", _
                       "Replies are missing in the in Driver" + ControlChars.Cr + ControlChars.Cr + "Details :" + ControlChars.Cr + _
                       MonitorEventMissingReply.Aggregate(Function(first, second) first & ControlChars.Cr & second) + ControlChars.Cr + ControlChars.Cr, 6 + _
                       MonitorEventMissingReply.Count, True)

            End If
            ' True only when no reply is missing.
            Return MonitorEventMissingReply.Count = 0
        Else
            Return False
        End If


    End Function

    ''' <summary>
    ''' Reconnects on the UI thread with the form disabled. It disconnects, waits 11 seconds (i from
    ''' 0 to 10) and then makes up to three attempts, each one second apart. It returns whether a
    ''' connection was made.
    ''' </summary>
    Private Function Reconnect() As Boolean

        Dim pass As String
        Dim adm As String()
        Dim response As String
        Dim isConnected As Boolean = False
        Dim i As Integer
        Try
            lblConnection.Text = "Reconnecting Device..."

            Me.Enabled = False
            progressBar1.Visible = True
            progressBar1.Value = 1


            ' Disconnect is called only if a connection exists and reports being connected.
            If currentConnection IsNot Nothing AndAlso currentConnection.isConnected Then currentConnection.Disconnect()
            For i = 0 To 10
                If progressBar1.Value < progressBar1.Maximum Then
                    progressBar1.Increment(1)
                End If
                Thread.Sleep(1000)
            Next

            i = 0
            ' The loop stops at the first attempt that succeeds or after three tries. A Nothing
            ' connection throws in Connect, and the catch leaves isConnected False.
            While Not isConnected And i < 3
                Thread.Sleep(1000)
                currentConnection.Connect()
                If (TypeOf (currentConnection) Is ConnectionSerial) Then
                    ' After Connect, the serial connection's flag is forced to True before the
                    ' ping.
                    CType(currentConnection, ConnectionSerial)._isConnected = True
                End If
                ' A failed ping simply moves to the next attempt.
                If currentConnection.ping() Then
                    If progressBar1.Value < progressBar1.Maximum Then
                        progressBar1.Increment(1)
                    End If
                    ' On a secured device the attempt counts only if the LOGIN reply contains
                    ' "OK"; otherwise a good ping is enough.
                    If currentConnection.isSecure Then
                        pass = _deviceSettings.CurrentDeviceDetail.adminPass
                        adm = New String(1) {"admin", pass}

                        If progressBar1.Value < progressBar1.Maximum Then
                            progressBar1.Increment(1)
                        End If

                        response = currentConnection.SendCommandWaitResponse("LOGIN", adm, False, False)

                        If response.Contains("OK") Then
                            isConnected = True
                        End If
                    Else
                        isConnected = True
                    End If
                End If
                i = i + 1
            End While
        Catch ex As Exception
        End Try

        ' On failure every device action is disabled and the labels show offline.
        If Not isConnected Then
            MessageDialog.ShowDialog(Me, "Failed to reconnect device, please try again.", False)
            connectToolStripMenuItem.Text = "Connect"
            kToolStripButtonConnect.Text = "Connect"
            lblConnection.Text = "Offline"

            WriteConfigurationToolStripMenuItem.Enabled = False
            ReadConfigurationToolStripMenuItem.Enabled = False
            ClearConfigurationToolStripMenuItem.Enabled = False
            LoadFileToDeviceToolStripMenuItem.Enabled = False
            firmwareUpgradeToolStripMenuItem.Enabled = False
            SettingsToolStripMenuItem.Enabled = False

        Else
            kToolStripButtonConnect.Text = "Disconnect"
            connectToolStripMenuItem.Text = "Disconnect"
            lblConnection.Text = "Online"
            ' As a connect does: the write's finish disconnected, which disabled them.
            WriteConfigurationToolStripMenuItem.Enabled = True
            ' Reading the configuration is offered only over a UDP connection.
            ReadConfigurationToolStripMenuItem.Enabled = TypeOf (currentConnection) Is ConnectionUDP
            ClearConfigurationToolStripMenuItem.Enabled = True
            LoadFileToDeviceToolStripMenuItem.Enabled = True
            firmwareUpgradeToolStripMenuItem.Enabled = True
            SettingsToolStripMenuItem.Enabled = True

        End If

        ' The form is re-enabled whatever happened, including after an exception.
        progressBar1.Value = progressBar1.Maximum
        Me.Enabled = True
        progressBar1.Visible = False

        Return isConnected
    End Function

    ''' <summary>
    ''' The connect handler is used to try a connection only when none is active; the state is then
    ''' checked again.
    ''' </summary>
    Private Function IsDeviceConnectedForSync() As Boolean
        If currentConnection Is Nothing OrElse Not currentConnection.isConnected() Then
            connectToolStripMenuItem_Click(New Object, New EventArgs)
        End If

        If currentConnection Is Nothing OrElse Not currentConnection.isConnected() Then
            MessageDialog.ShowDialog(Me, "Write Configuration", "Device is not connected", 1, False)
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub NewProjectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        NewProjectToolStripMenuItem.Click, KToolStripButtonNew.Click
        ' Asks for confirmation when a project file is open or a master controller exists;
        ' anything but OK cancels.
        If Not String.IsNullOrEmpty(currentProjectFile) Or Not _activeMasterController Is Nothing Then
            If MessageDialog.ShowDialog(Me, "New Project", "This will discard the active configuration." + ControlChars.CrLf + "Are you sure?", 1, True) _
            <> Windows.Forms.DialogResult.OK Then
                Return
            End If
        End If


        ' The device is disconnected before the state is reset, and the controller is cleared
        ' before the panels and web settings are rebuilt.
        DisconnectMaster()
        currentProjectFile = String.Empty
        Me.Text = "Telvilor K-Config"

        currentConfig = New Configuration()

        _activeMasterController = Nothing

        DockerPanelsPopulate()

        WebMethods.WebSettingsInit(_activeMasterController, GLTelvilorFilesFolder)

        ' Save As is opened when auto-save is on.
        If Settings.GetInstance().application._autoSave Then
            SaveProjectAsToolStripMenuItem_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub OpenProjectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        OpenProjectToolStripMenuItem1.Click, KToolStripButtonOpen.Click
        ' Unlike New Project, this asks only when a project file is open, not when an unsaved
        ' controller exists.
        If Not String.IsNullOrEmpty(currentProjectFile) Then
            If MessageDialog.ShowDialog(Me, "New Project", "This will discard the active configuration." + ControlChars.CrLf + "Are you sure?", 1, True) _
            <> Windows.Forms.DialogResult.OK Then
                Return
            End If
        End If


        ' The device is disconnected before the file is chosen, so cancelling the dialog still
        ' leaves it disconnected.
        DisconnectMaster()

        Dim filename As String = Nothing

        ' A recent-project item passes its path as Text; the exact type test sends any other
        ' sender, such as the toolbar button, to the file dialog.
        If sender.GetType() Is GetType(ToolStripMenuItem) AndAlso IO.File.Exists(CType(sender, ToolStripMenuItem).Text) Then
            filename = (CType(sender, ToolStripMenuItem).Text)
        Else
            Dim ofd As OpenFileDialog = New OpenFileDialog
            ofd.DefaultExt = "*.kpr"
            ofd.Filter = "Telvilor K-Config Project Files (*.kpr)|*.kpr"
            ofd.InitialDirectory = Directory.GetCurrentDirectory()
            If ofd.ShowDialog() = DialogResult.OK Then
                filename = (ofd.FileName)
            End If
        End If

        ' filename stays Nothing when the dialog is cancelled, and LoadProject then does nothing.
        LoadProject(filename)
    End Sub

    ''' <summary>
    ''' Saves the active controller as a .kpr archive; with no controller loaded nothing is saved.
    ''' </summary>
    Private Sub SaveProjectAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveProjectAsToolStripMenuItem.Click
        'Saving Project to .kpr

        If _activeMasterController Is Nothing Then Return
        Dim sd As New SaveFileDialog
        Dim filePath As String = (currentProjectFile)
        ' The name keeps its dot: for "C:\p\Room.kpr" the last "\" is at 4 and the "." at 9, so
        ' Substring(5, 5) gives "Room.". An empty path gives Substring(0, 0), which is "".
        Dim filename As String = filePath.Substring(filePath.LastIndexOf("\") + 1, filePath.LastIndexOf(".") - filePath.LastIndexOf("\"))

        sd.DefaultExt = "*.kpr"
        sd.Filter = "Telvilor K-Config Project Files (*.kpr)|*.kpr"
        sd.InitialDirectory = Directory.GetCurrentDirectory()
        If filename = "" Then
            sd.FileName = "TelvilorProject1.kpr"
        Else
            ' "kpr" is appended without a dot because the name above already ends with one.
            sd.FileName = filename & "kpr"
        End If
        Dim project_name As String = ""
        Dim result As DialogResult = sd.ShowDialog

        If result = Windows.Forms.DialogResult.OK Then

            Dim GLDir As String
            Dim newFolder As String
            Dim filePath_Save As String
            filePath = sd.FileName
            currentProjectFile = filePath
            project_name = Path.GetFileNameWithoutExtension(sd.FileName)

            Me.Text = "Telvilor K-Config" & " - " + project_name
            ' The project is staged in a new folder in the temp directory, then zipped and
            ' deleted, so no folder of the user's is zipped or deleted.
            newFolder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
            ' Whatever extension the user typed is replaced by ".kpr".
            filePath_Save = filePath.Substring(0, filePath.LastIndexOf(".")) & ".kpr"
            GLDir = newFolder

            IO.Directory.CreateDirectory(newFolder)

            ' The .cfg is named after the chosen file, so it matches the fallback name that
            ' LoadKPR takes from the archive name.
            SaveConfiguration(newFolder & "\" & project_name & ".cfg", False)
            SaveDrivers(GLDir)

            ' The staging folder is zipped into the chosen file; deleting it afterwards is done on
            ' a best-effort basis.
            SimpleUnzip.ZipDirectory(GLDir, filePath_Save)
            Try
                IO.Directory.Delete(newFolder, True)
            Catch ex As Exception
            End Try
            ' The saved file becomes the most recent project.
            UpdateMenuRecentProjects(currentProjectFile)
        End If

        'Saving project finished
    End Sub

#End Region

End Class
