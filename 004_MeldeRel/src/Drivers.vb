' Keeps the program's library of device drivers as one shared instance: a list of vendors, each
' holding devices, revisions and commands, stored in a library file through XmlSerializer and the
' Encryption helper's LoadFile and SaveFile. Single driver files (*.drv) are read into a memory
' stream, parsed line by line by ParseStream, ParseLine and QueryParse into the shared TmpDriver,
' and then merged into Vendors by AddDriver. WriteDriverFile turns one revision back into the same
' text layout, so the parser depends on the order in which the writer emits lines. The byte-list
' helpers convert command text into bytes and back, in hex, decimal, quoted ASCII or a mix of
' these. The FindCommands overloads search the hierarchy for commands whose bytes match.
Imports System.Xml
Imports System.Xml.Serialization

Public Class Drivers
    'singleton
    Private Shared _singleton As Drivers
    ''' <summary>
    ''' Guards only the creation check in GetInstance; Load and Save do not take it.
    ''' </summary>
    Private Shared _mu As New System.Threading.Mutex
    Public Shared Function GetInstance() As Drivers
        _mu.WaitOne()
        Try
            ' The new instance is stored before LoadDefault runs. When a library file loads, Load
            ' overwrites _singleton with the deserialized object, so the caller gets the loaded
            ' library; when nothing loads, the caller gets this empty one.
            If _singleton Is Nothing Then
                _singleton = New Drivers
                LoadDefault()
            End If
        Finally
            ' Released in Finally so that an exception thrown while loading the default library
            ' does not leave later callers blocked on WaitOne.
            _mu.ReleaseMutex()
        End Try
        Return _singleton
    End Function
    ''' <summary>
    ''' Stores one of the OVERWRITE_MODE values; the browse methods set it back to OVERWRITE_MODE_NA
    ''' before each import batch.
    ''' </summary>
    Public Sub SetOverwriteMode(ByVal mode As Integer)
        overwriteMode = mode
    End Sub
    Public Function GetOverwriteMode() As Integer
        Return overwriteMode
    End Function
    ''' <summary>
    ''' AddDriverFromFile sets this to the path of the file being merged, just before AddDriver
    ''' runs.
    ''' </summary>
    Public Sub SetCurrentDriverFileName(ByVal fileName As String)
        currentDriverFileName = fileName
    End Sub
    Public Function GetCurrentDriverFileName()
        Return currentDriverFileName
    End Function
    ''' <summary>
    ''' Values kept in overwriteMode. Only NA is assigned inside this class; the other two arrive
    ''' from outside through SetOverwriteMode.
    ''' </summary>
    Public Shared OVERWRITE_MODE_NA As Integer = 0
    Public Shared OVERWRITE_MODE_ALL As Integer = 1
    Public Shared OVERWRITE_MODE_NONE As Integer = 2

    ''' <summary>
    ''' Path of the library file that LoadDefault reads. It must be set before the first GetInstance
    ''' call, because that call is what loads the library.
    ''' </summary>
    Private Shared defaultDriverFileName As String = ""
    ''' <summary>
    ''' The library file LoadDefault reads; the commands tree driversTree.xml sits beside it.
    ''' </summary>
    Public Shared Sub SetDefaultDriverFileName(ByVal fileName As String)
        defaultDriverFileName = fileName
    End Sub

    Private Function GetCommandsTreeFileName() As String
        ' Keeps everything up to and including the last backslash of the default library path and
        ' appends driversTree.xml. With no backslash, LastIndexOf gives -1, Substring(0, 0) is
        ' empty, and the bare name driversTree.xml is used relative to the current directory.
        Return defaultDriverFileName.Substring(0, defaultDriverFileName.LastIndexOf("\") + 1) & "driversTree.xml"
    End Function

    Public Function GetCommandsTreeXml() As CommandsTreeXml
        ' Each call builds a fresh CommandsTreeXml from the file, so changes to one returned tree
        ' persist only if that tree is saved.
        Return New CommandsTreeXml(GetCommandsTreeFileName())
    End Function

    ''' <summary>
    ''' Adds the groups and commands of the given tree file (from an opened project) to the
    ''' working directory's tree.
    ''' </summary>
    Public Sub CombineCommandsTreeXml(ByVal fileName As String)
        ' A project tree file that does not exist is ignored rather than treated as an error.
        If Not System.IO.File.Exists(fileName) Then Return
        ' The working tree is loaded, merged with the project's tree and written back to the same
        ' path, so the merge is saved immediately.
        Dim tree As CommandsTreeXml = GetCommandsTreeXml()
        tree.Combine(New CommandsTreeXml(fileName))
        tree.Save(GetCommandsTreeFileName())
    End Sub

    Public Function GetCommandsListByGroup(ByVal groupName As String) As List(Of String)
        Return GetCommandsTreeXml().GetCommandsByGroup(groupName)
    End Function

    Public Function BrowseFolders() As Boolean
        Dim selectedPath As String
        Dim fbDlg As New FolderBrowserDialog
        fbDlg.Description = "Select a folder containing drivers (*.DRV)"
        fbDlg.ShowNewFolderButton = False
        ' The dialog opens at the process's current directory.
        fbDlg.SelectedPath = System.IO.Directory.GetCurrentDirectory()
        If fbDlg.ShowDialog = DialogResult.Cancel Then
            selectedPath = Nothing
            Return False
        End If
        selectedPath = fbDlg.SelectedPath
        ' The overwrite mode returns to NA before the folder's files are added, so each import
        ' batch starts from the same mode.
        SetOverwriteMode(OVERWRITE_MODE_NA)
        ' Every *.drv file under the chosen folder, subfolders included, goes through
        ' AddDriverFromFile.
        AddDriverFromDir(selectedPath)
        Return True
    End Function
    Public Function BrowseFiles() As Boolean
        Dim fileName As String
        Dim openFileDlg As New OpenFileDialog
        openFileDlg.InitialDirectory = System.Environment.CurrentDirectory
        openFileDlg.DefaultExt = "drv"
        openFileDlg.Filter = "Driver Files (*.drv)|*.drv"
        openFileDlg.FilterIndex = 0
        openFileDlg.Multiselect = True

        If openFileDlg.ShowDialog = DialogResult.Cancel Then
            fileName = Nothing
            Return False
        End If

        SetOverwriteMode(Drivers.OVERWRITE_MODE_NA)
        ' Each selected file is parsed and merged on its own. A bad file is reported on the
        ' console and skipped without stopping the rest.
        For itr As Integer = 0 To openFileDlg.FileNames.Length - 1
            fileName = openFileDlg.FileNames(itr)
            AddDriverFromFile(fileName)
        Next
        Return True
    End Function
    ''' <summary>
    ''' Private, so outside code reaches the instance through GetInstance. The instance starts with
    ''' overwrite mode NA, no current file and an empty vendor list.
    ''' </summary>
    Private Sub New()
        overwriteMode = OVERWRITE_MODE_NA
        currentDriverFileName = ""
        Vendors = New List(Of Vendor)
    End Sub

    ''' <summary>
    ''' Shared parse target. AddDriverFromFile clears it, ParseStream, ParseLine and QueryParse fill
    ''' it, and AddDriver copies it into Vendors. Because it is Shared, the Shared predicate
    ''' SameVendor can read it, and two parses must not run at the same time.
    ''' </summary>
    Private Shared TmpDriver As DriverFile
    ''' <summary>
    ''' Format number taken from the DRV-FILE-FORMAT line of the file being parsed. It is reset to 0
    ''' for each parse and decides how ParseLine reads IR-SIGNAL lines.
    ''' </summary>
    Private fileFormat As Byte = 0

    ''' <summary>
    ''' Vendor name that the predicate SameVendor2 compares against; AddVendor sets it just before
    ''' calling Vendors.Find.
    ''' </summary>
    Private TestName As String

    Public GroupList As List(Of String)        'list of different command groups which appear in *.drv files

    Dim overwriteMode As Integer
    Dim currentDriverFileName As String

    Private Sub AddDriverFromDir(ByVal dirName As String)
        Dim col As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
        ' SearchAllSubDirectories makes the scan recursive, and the *.drv pattern selects the
        ' driver files.
        col = My.Computer.FileSystem.GetFiles(dirName, Microsoft.VisualBasic.FileIO.SearchOption.SearchAllSubDirectories, "*.drv")
        For Each it As String In col
            AddDriverFromFile(it)
        Next
    End Sub

    ''' <summary>
    ''' Reads one driver file, parses it into TmpDriver and merges it into Vendors only when both a
    ''' device and a revision name were found. A failure at any stage is written to the console and
    ''' leaves Vendors unchanged.
    ''' </summary>
    Public Sub AddDriverFromFile(ByVal fileName As String)
        ' Reset Driver
        TmpDriver = Nothing
        ' TmpDriver is cleared just above so that no name, query or command from the previously
        ' parsed file carries over. Commands gets a fresh list because ParseLine appends to it.
        TmpDriver.Commands = New List(Of Command)
        Dim streamDrv As New IO.MemoryStream()


        ' The file is first read with the driver-file key. If that fails, a fresh stream is used
        ' for a second LoadFile attempt with different arguments, and the file is rejected only
        ' when both attempts fail.
        If Not Encryption.LoadFile(fileName, "KRAMERRCDRV", streamDrv, False) Then
            streamDrv = New IO.MemoryStream()
            If Not Encryption.LoadFile(fileName, "", streamDrv, True) Then
                Console.WriteLine("File " & fileName & " is invalid")
                Return
            End If
        End If

        If Not ParseStream(streamDrv) Then
            Console.WriteLine("File " & fileName & " is invalid")
        Else
            streamDrv.Close()

            ' Sanity checks for device and revision
            If TmpDriver.Device <> "" And TmpDriver.Revision <> "" Then
                SetCurrentDriverFileName(fileName)
                AddDriver()
            Else
                Console.WriteLine("File " & fileName & " is invalid (device / revision)")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Joins the three names as Vendor_Device_Revision, so vendor V, device D and revision 1.0 give
    ''' V_D_1.0, then escapes characters not allowed in file names. Any Nothing argument gives an
    ''' empty string.
    ''' </summary>
    Public Function GetDriverFileName(ByVal drvVendor As Vendor, ByVal drvDevice As Device, ByVal drvRevision As Revision) As String
        Dim drvFileName As String = ""

        If drvVendor Is Nothing Or drvDevice Is Nothing Or drvRevision Is Nothing Then
            Return ""
        End If
        drvFileName = drvVendor.Name + "_" + drvDevice.Name + "_" + drvRevision.Name

        drvFileName = ReplaceIllegalFileNameCharacters(drvFileName)

        Return drvFileName
    End Function

    ''' <summary>
    ''' Checks every level of the hierarchy for repeated names: vendors once, then the devices of
    ''' each vendor, the revisions of each device and the commands of each revision. Each of the
    ''' four ByRef lists collects names across every call at its level. And, rather than AndAlso,
    ''' keeps later levels checked after a failure, so the lists come back complete.
    ''' </summary>
    Public Function ValidateDrivers(ByRef dupVendors As List(Of String), ByRef dupDevices As List(Of String), ByRef dupRevisions As List(Of String), ByRef dupCommands As List(Of String)) As Boolean
        Dim ret As Boolean = True

        ret = ret And ValidateVendors(Vendors, dupVendors)
        Dim Devices As List(Of Device)
        Dim Revisions As List(Of Revision)
        Dim Commands As List(Of Command)
        For ptr As Integer = 0 To Vendors.Count - 1
            Devices = Vendors(ptr).GetDevices()
            ret = ret And ValidateDevices(Devices, dupDevices)
            For ptr2 As Integer = 0 To Devices.Count - 1
                Revisions = Devices(ptr2).GetRevisions()
                ret = ret And ValidateRevisions(Revisions, dupRevisions)
                For ptr3 As Integer = 0 To Revisions.Count - 1
                    Commands = Revisions(ptr3).GetCommands()
                    ret = ret And ValidateCommands(Commands, dupCommands)
                Next
            Next
        Next
        Return ret
    End Function

    ''' <summary>
    ''' Compares every pair (i, j) with i &lt; j by exact, case-sensitive name, so a name appearing
    ''' k times is added k(k-1)/2 times. For example, names A, B, A, A match at pairs (0,2), (0,3)
    ''' and (2,3), adding A three times. The result follows dups.Count, which includes names added
    ''' by earlier calls sharing the same list.
    ''' </summary>
    Private Function ValidateVendors(ByVal pList As List(Of Vendor), ByRef dups As List(Of String)) As Boolean
        Dim list As List(Of Vendor) = pList
        If dups Is Nothing Then
            dups = New List(Of String)
        End If
        For ptr1 As Integer = 0 To list.Count - 1
            For ptr2 As Integer = ptr1 + 1 To list.Count - 1
                If list(ptr1).GetName() = list(ptr2).GetName() Then
                    dups.Add(list(ptr1).GetName())
                End If
            Next
        Next
        If dups.Count > 0 Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Same pairwise, case-sensitive check as ValidateVendors, applied to one vendor's devices.
    ''' </summary>
    Private Function ValidateDevices(ByVal pList As List(Of Device), ByRef dups As List(Of String)) As Boolean
        Dim list As List(Of Device) = pList
        If dups Is Nothing Then
            dups = New List(Of String)
        End If
        For ptr1 As Integer = 0 To list.Count - 1
            For ptr2 As Integer = ptr1 + 1 To list.Count - 1
                If list(ptr1).GetName() = list(ptr2).GetName() Then
                    dups.Add(list(ptr1).GetName())
                End If
            Next
        Next
        If dups.Count > 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Same pairwise check, applied to one device's revisions.
    ''' </summary>
    Private Function ValidateRevisions(ByVal pList As List(Of Revision), ByRef dups As List(Of String)) As Boolean
        Dim list As List(Of Revision) = pList
        If dups Is Nothing Then
            dups = New List(Of String)
        End If
        For ptr1 As Integer = 0 To list.Count - 1
            For ptr2 As Integer = ptr1 + 1 To list.Count - 1
                If list(ptr1).GetName() = list(ptr2).GetName() Then
                    dups.Add(list(ptr1).GetName())
                End If
            Next
        Next
        If dups.Count > 0 Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Same pairwise check, applied to one revision's commands.
    ''' </summary>
    Private Function ValidateCommands(ByVal pList As List(Of Command), ByRef dups As List(Of String)) As Boolean
        Dim list As List(Of Command) = pList
        If dups Is Nothing Then
            dups = New List(Of String)
        End If
        For ptr1 As Integer = 0 To list.Count - 1
            For ptr2 As Integer = ptr1 + 1 To list.Count - 1
                If list(ptr1).GetName() = list(ptr2).GetName() Then
                    dups.Add(list(ptr1).GetName())
                End If
            Next
        Next
        If dups.Count > 0 Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Each character that Path.GetInvalidFileNameChars reports is replaced by % followed by its
    ''' character code in lowercase hex, so : (code 58) becomes %3a.
    ''' </summary>
    Public Function ReplaceIllegalFileNameCharacters(ByVal fileName As String) As String
        Dim illegalChars As Char()
        illegalChars = System.IO.Path.GetInvalidFileNameChars()
        Dim newFileName As String = fileName

        For Each c As Char In illegalChars
            newFileName = newFileName.Replace(c, "%" + Asc(c).ToString("x"))
        Next

        Return newFileName
    End Function

    ''' <summary>
    ''' Writes the revision without date and serial settings, because the five-argument overload
    ''' emits those only when a Driver is given.
    ''' </summary>
    Public Function WriteDriverFile(ByVal fileName As String, ByVal drvVendor As Vendor, ByVal drvDevice As Device, ByVal drvRevision As Revision) As Boolean
        Return WriteDriverFile(fileName, drvVendor, drvDevice, drvRevision, Nothing)
    End Function
    ''' <summary>
    ''' Writes one revision as driver text. The header is DRV-FILE-FORMAT, DEV-MFG, DEV-TYPE and
    ''' DRV-REV; with a Driver, its date and serial settings follow. Then come one MIX-CMD or
    ''' IR-SIGNAL line per command, the query blocks and the power commands. The text goes into a
    ''' memory stream that Encryption.SaveFile stores under the driver-file key. False means a
    ''' Nothing argument or a failed save.
    ''' </summary>
    Public Function WriteDriverFile(ByVal fileName As String, ByVal drvVendor As Vendor, ByVal drvDevice As Device, ByVal drvRevision As Revision, d As Driver) As Boolean

        If drvVendor Is Nothing Or drvDevice Is Nothing Or drvRevision Is Nothing Then
            Return False
        End If

        ' Format 4 sends the reader down the fileFormat >= 3 branch for IR-SIGNAL lines, which
        ' reads the mixed list layout that GetCommandDriverLine writes. This local shadows the
        ' fileFormat field.
        Dim fileFormat As Object = "4"

        Dim vendorName = CStr(drvVendor.GetName)
        Dim deviceName = CStr(drvDevice.GetName)
        Dim revisionName = CStr(drvRevision.GetName)
        Dim bytes As Byte() = Nothing
        Dim cmds = drvRevision.GetCommands()
        Dim lineDrv As String

        ' Year-month-day order, matching what ParseDate expects when the file is read back.
        Const revisionDateFormat As String = "yyyy-MM-dd"

        ' Always False here, so the header lines are always written.
        Dim isStdIR As Boolean = False

        Dim driverFile As IO.StreamWriter
        Dim memStrm As New IO.MemoryStream

        driverFile = New IO.StreamWriter(memStrm)
        If isStdIR = False Then
            ' DRV-FILE-FORMAT comes first because ParseLine reads IR-SIGNAL lines according to the
            ' format it has already seen.
            driverFile.WriteLine("DRV-FILE-FORMAT=" & fileFormat)
            driverFile.WriteLine("DEV-MFG=" & vendorName)
            driverFile.WriteLine("DEV-TYPE=" & deviceName)
            driverFile.WriteLine("DRV-REV=" & revisionName)

            If (Not d Is Nothing) Then
                driverFile.WriteLine("DRV-REV-DATE=" & d.DriverDate.ToString(revisionDateFormat))
                Dim parity As Char
                ' Parity is written as N, O or E, the letters GetSerialParams accepts when it
                ' reads SERIAL-PARAMS back.
                Select Case d.Serial_Parity
                    Case SerialParities.None
                        parity = "N"
                    Case SerialParities.Odd
                        parity = "O"
                    Case SerialParities.Even
                        parity = "E"
                    Case Else
                        parity = ""
                End Select
                ' Fields are baud rate, data bits, parity and stop bits, in the order
                ' GetSerialParams reads them.
                driverFile.WriteLine("SERIAL-PARAMS=" & d.Serial_BaudRate & "," & d.Serial_DataBits & "," & parity & "," & d.Serial_StopBits)
            End If
        End If

        ' Command lines come before queries and power commands. The Group and Table lines written
        ' with each command attach to the last command read, so they must follow their own
        ' command.
        For itr As Integer = 0 To cmds.Count - 1
            lineDrv = GetCommandDriverLine(cmds(itr))
            driverFile.WriteLine(lineDrv)
        Next

        ' Queries with an empty command are skipped, so the file holds only queries that have a
        ' command.
        For Each iter As Query In drvRevision.Queries
            If iter.QueryCommand <> "" Then
                lineDrv = GetQueryDriverLine(iter, driverFile)
                driverFile.WriteLine(lineDrv)
            End If
        Next

        ' Power commands are stored by description. ParseStream reads back the text between the =
        ' and the final semicolon.
        If Not drvRevision.DefaultPowerOffCommand Is Nothing Then
            lineDrv = "POWER_OFF_CMD=" & drvRevision.DefaultPowerOffCommand.Description & ";"
            driverFile.WriteLine(lineDrv)
        End If

        If Not drvRevision.DefaultPowerOnCommand Is Nothing Then
            ' The extra line break leaves an empty line after POWER_ON_CMD, which ParseLine
            ' ignores.
            lineDrv = "POWER_ON_CMD=" & drvRevision.DefaultPowerOnCommand.Description & ";" & vbCrLf
            driverFile.WriteLine(lineDrv)
        End If

        ' Flush moves the writer's buffered text into memStrm before SaveFile reads that stream.
        driverFile.Flush()

        If Not Encryption.SaveFile(fileName, "KRAMERRCDRV", memStrm) Then
            driverFile.Close()
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Produces the same output as the overload above, but takes the vendor and device names as
    ''' strings. The two bodies must stay in step to keep one file layout.
    ''' </summary>
    Public Function WriteDriverFile(ByVal fileName As String, ByVal drvVendor As String, ByVal drvDevice As String, ByVal drvRevision As Revision, d As Driver) As Boolean

        If drvVendor Is Nothing Or drvDevice Is Nothing Or drvRevision Is Nothing Then
            Return False
        End If

        Dim fileFormat As Object = "4"

        Dim vendorName = drvVendor
        Dim deviceName = drvDevice
        Dim revisionName = CStr(drvRevision.GetName)
        Dim bytes As Byte() = Nothing
        Dim cmds = drvRevision.GetCommands()
        Dim lineDrv As String

        Const revisionDateFormat As String = "yyyy-MM-dd"

        Dim isStdIR As Boolean = False

        Dim driverFile As IO.StreamWriter
        Dim memStrm As New IO.MemoryStream

        driverFile = New IO.StreamWriter(memStrm)
        If isStdIR = False Then
            driverFile.WriteLine("DRV-FILE-FORMAT=" & fileFormat)
            driverFile.WriteLine("DEV-MFG=" & vendorName)
            driverFile.WriteLine("DEV-TYPE=" & deviceName)
            driverFile.WriteLine("DRV-REV=" & revisionName)

            If (Not d Is Nothing) Then
                driverFile.WriteLine("DRV-REV-DATE=" & d.DriverDate.ToString(revisionDateFormat))
                Dim parity As Char
                Select Case d.Serial_Parity
                    Case SerialParities.None
                        parity = "N"
                    Case SerialParities.Odd
                        parity = "O"
                    Case SerialParities.Even
                        parity = "E"
                    Case Else
                        parity = ""
                End Select
                driverFile.WriteLine("SERIAL-PARAMS=" & d.Serial_BaudRate & "," & d.Serial_DataBits & "," & parity & "," & d.Serial_StopBits)
            End If
        End If

        For itr As Integer = 0 To cmds.Count - 1
            lineDrv = GetCommandDriverLine(cmds(itr))
            driverFile.WriteLine(lineDrv)
        Next

        For Each iter As Query In drvRevision.Queries

            If iter.QueryCommand <> "" Then
                lineDrv = GetQueryDriverLine(iter, driverFile)
                driverFile.WriteLine(lineDrv)
            End If


        Next

        If Not drvRevision.DefaultPowerOffCommand Is Nothing Then
            lineDrv = "POWER_OFF_CMD=" & drvRevision.DefaultPowerOffCommand.Description & ";"
            driverFile.WriteLine(lineDrv)
        End If

        If Not drvRevision.DefaultPowerOnCommand Is Nothing Then
            lineDrv = "POWER_ON_CMD=" & drvRevision.DefaultPowerOnCommand.Description & ";" & vbCrLf
            driverFile.WriteLine(lineDrv)
        End If

        driverFile.Flush()

        If Not Encryption.SaveFile(fileName, "KRAMERRCDRV", memStrm) Then
            driverFile.Close()
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Writes each revision of each vendor and device to dirName\Vendor_Device_Revision.drv. A
    ''' Nothing device list ends the walk over all remaining vendors, and a Nothing revision list
    ''' ends the remaining devices of that vendor. The result is False if any single write failed,
    ''' while the other writes are still attempted.
    ''' </summary>
    Public Function WriteAllDrivers(ByVal dirName As String) As Boolean
        Dim fileName As String
        Dim allWritten As Boolean = True

        For itr As Integer = 0 To Vendors.Count - 1
            Dim devices As List(Of Device) = Vendors(itr).GetDevices()
            If devices Is Nothing Then
                Exit For
            End If
            For itr2 As Integer = 0 To devices.Count - 1
                Dim revisions As List(Of Revision) = devices(itr2).GetRevisions()
                If revisions Is Nothing Then
                    Exit For
                End If
                For itr3 As Integer = 0 To revisions.Count - 1
                    ' The name comes from GetDriverFileName, so illegal characters are already
                    ' escaped; dirName is joined with a single backslash.
                    fileName = dirName + "\" & GetDriverFileName(Vendors(itr), devices(itr2), revisions(itr3)) & ".drv"
                    If Not WriteDriverFile(fileName, Vendors(itr), devices(itr2), revisions(itr3)) Then
                        allWritten = False
                    End If
                Next
            Next
        Next

        Return allWritten
    End Function

    ''' <summary>
    ''' Builds the multi-line text of one query block in the Key=value; layout that ParseStream and
    ''' QueryParse read back. The block ends with the AlertEnabled line because ParseStream stops
    ''' collecting a block at the first line containing Alert.
    ''' </summary>
    Private Function GetQueryDriverLine(ByVal _query As Query, ByRef sw As IO.StreamWriter) As String


        Dim queryTypeLine As String = vbCrLf + "QueryType=" + _query.QueryType.ToString + ";" + vbCrLf
        Dim queryName As String = "QueryName=" + _query.QueryName + ";" + vbCrLf
        Dim queryCommand As String = "QueryCommand=" + _query.QueryCommand + ";" + vbCrLf
        Dim MaxLampHour As String = "MaxLampHour=" + _query._maxLampHour.ToString + ";" + vbCrLf
        ' The stored format string is regenerated from QueryFormat on every write, so the file
        ' reflects the current format fields.
        _query.QueryFormat._kdrString = QueryDetails.generateQueryString(_query.QueryFormat)
        Dim CommandFormat As String = "QueryFormat=" + _query.QueryFormat._kdrString + ";" + vbCrLf
        Dim alertEnabled As String = "AlertEnabled=" + _query._isAlertsEnabled.ToString + ";" + vbCrLf
        Dim alertsString As String = ""

        ' Alert thresholds are written only for an enabled lamp-hour query, and then the first two
        ' entries of Alerts must exist. Their severity names are the WARNING and CRITICAL keys
        ' that QueryParse recognises.
        If _query._isAlertsEnabled And _query.QueryType = QueryType.LAMP_HOUR Then
            alertsString = _query.Alerts.Item(0)._sevirity.ToString + "=" + _query.Alerts.Item(0)._value.ToString + ";" + vbCrLf + _query.Alerts.Item(1)._sevirity.ToString + "=" + _query.Alerts.Item(1)._value.ToString + ";" + vbCrLf
        End If

        If _query.QueryType = QueryType.POWER Then
            ' The expected-result text is generated once and cached on the query; a non-empty
            ' cached string is written unchanged.
            If (String.IsNullOrEmpty(_query._queryExpectedResultKdrString)) Then
                _query._queryExpectedResultKdrString = QueryDetails.getExpectedResultKdrString(_query, _query.QueryExceptedResult)
            End If
            Dim QueryExceptedResult As String = _query._queryExpectedResultKdrString
            ' POWER_QUERY is followed directly by queryTypeLine, which starts with a line break,
            ' so QueryType opens the next line.
            Return "POWER_QUERY" + queryTypeLine + queryName + queryCommand + QueryExceptedResult + CommandFormat + alertEnabled
        Else
            ' The extra line break here leaves an empty line before QueryType. ParseStream joins
            ' the block's lines, so the empty line adds nothing.
            Return "LAMP_HOUR_QUERY" + vbCrLf + queryTypeLine + queryName + queryCommand + MaxLampHour + CommandFormat + alertsString + alertEnabled
        End If
    End Function

    ''' <summary>
    ''' Writes the command as IR-SIGNAL if it is an IR command and as MIX-CMD otherwise, followed by
    ''' the quoted description and its bytes as 0x hex tokens. For example, description Menu with
    ''' bytes 27 and 65 gives MIX-CMD="Menu";0x1B,0x41; and Table and Group lines follow when set. A
    ''' Nothing command gives an empty string.
    ''' </summary>
    Private Function GetCommandDriverLine(ByVal cmd As Command) As String
        Dim line As String = ""
        Dim hexRep As String = ""
        Dim bytes() As Byte = Nothing
        If cmd Is Nothing Then
            Return ""
        Else
            Dim cmdstn As String
            If (cmd.IsIR) Then
                cmdstn = "IR-SIGNAL"
            Else
                cmdstn = "MIX-CMD"
            End If

            line = cmdstn + "=""" + cmd.Description + """;"
            cmd.GetBytes(bytes)

            If (bytes IsNot Nothing) Then
                For i As Integer = 0 To bytes.Length - 1
                    ' Single hex digits are padded, so byte 10 becomes 0x0A rather than 0xA.
                    hexRep = bytes(i).ToString("X")
                    If hexRep.Length = 1 Then
                        hexRep = "0" + hexRep
                    End If
                    hexRep = "0x" + hexRep
                    line = line + hexRep + ","
                Next
                ' Drops the trailing comma left by the loop. With no bytes nothing is removed, and
                ' the line ends in ;; after the next step.
                If bytes.Length > 0 Then line = line.Substring(0, line.Length - 1)
            End If

            line = line + ";"

            If Not String.IsNullOrEmpty(cmd.CommandTable) Then
                ' The Table line starts with a line break, which produces an empty line that
                ' ParseLine ignores. TableIndex and TableLevel follow, and ParseLine applies all
                ' three to the last command added.
                line = line + vbCrLf + "Table=" & cmd.CommandTable + ";" + vbCrLf

                line = line + "TableIndex=" & cmd.CommandTableIndex.ToString + ";" + vbCrLf

                line = line + "TableLevel=" & cmd.CommandTableLevel.ToString + ";" + vbCrLf
            End If

            If Not cmd.CommandGroup Is Nothing Then
                line = line + vbCrLf + "Group=" & cmd.CommandGroup + ";" + vbCrLf
            End If

            Return line
        End If
    End Function
    ''' <summary>
    ''' Serializes the current shared instance as XML into a memory stream and stores it under the
    ''' library key through Encryption.SaveFile. XmlSerializer writes only public fields and
    ''' properties, so Vendors and GroupList are kept while the overwrite mode and the current file
    ''' name are not. Errors are shown in a message box, not returned.
    ''' </summary>
    Public Shared Sub Save(ByVal fileName As String)
        Try
            Dim x As New XmlSerializer(GetType(Drivers))
            Dim streamDrd As New IO.MemoryStream()
            Dim stream As New IO.StreamWriter(streamDrd)
            x.Serialize(stream, _singleton)

            If (Not Encryption.SaveFile(fileName, "KRAMERRCDRD", streamDrd)) Then
                MsgBox("Error creating file")
            End If

            stream.Close()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the shared instance with the library stored in fileName and returns True. A Nothing
    ''' name or any reading or deserialization failure returns False. In that case the previous
    ''' instance stays, because _singleton is assigned only after Deserialize succeeds.
    ''' </summary>
    Public Shared Function Load(ByVal fileName As String) As Boolean
        Dim x As New XmlSerializer(GetType(Drivers))
        ' Unknown attributes are reported in a message box and unknown elements are skipped
        ' silently, so files with extra content still load.
        AddHandler x.UnknownNode, AddressOf serializer_UnknownNode
        AddHandler x.UnknownAttribute, AddressOf serializer_UnknownAttribute

        If fileName Is Nothing Then
            Return False
        End If

        Try
            Dim streamDrd As New IO.MemoryStream()
            ' The library key is tried first. If it fails, a fresh stream is used for a second
            ' attempt with different LoadFile arguments, and only then is the file rejected.
            If Not Encryption.LoadFile(fileName, "KRAMERRCDRD", streamDrd, False) Then
                streamDrd = New IO.MemoryStream()
                If Not Encryption.LoadFile(fileName, "", streamDrd, True) Then
                    Throw New Exception("Invalid DRIVERS file")
                End If
            End If

            _singleton = CType(x.Deserialize(streamDrd), Drivers)
            streamDrd.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Loads the configured default library if that file exists. Only when it is absent is
    ''' frmMain.defaultDriversFileNameOld tried. A default file that exists but fails to load
    ''' returns False without falling back.
    ''' </summary>
    Public Shared Function LoadDefault() As Boolean
        If System.IO.File.Exists((defaultDriverFileName)) Then
            Return Load(defaultDriverFileName)
        End If

        If System.IO.File.Exists((frmMain.defaultDriversFileNameOld)) Then
            Return Load(frmMain.defaultDriversFileNameOld)
        End If

        Return False
    End Function


    ''' <summary>
    ''' Empty handler, so elements the serializer does not recognise are ignored.
    ''' </summary>
    Private Shared Sub serializer_UnknownNode(ByVal sender As Object, ByVal e As XmlNodeEventArgs)
    End Sub
    Private Shared Sub serializer_UnknownAttribute(ByVal sender As Object, ByVal e As XmlAttributeEventArgs)
        Dim attr As XmlAttribute = e.Attr
        MsgBox("Unknown attribute " + attr.Name + "='" + attr.Value + "'")
    End Sub

    ' New Drivers parser

    Private Shared Function SameVendor(ByVal vnd As Vendor) As Boolean
        ' Vendor names match ignoring case, so Alpha and ALPHA go to the same Vendor. The function
        ' is Shared because List.Find passes only the vendor, so the name has to come from the
        ' Shared TmpDriver.
        If TmpDriver.Vendor.ToLower = vnd.GetName.ToLower Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Merges TmpDriver into Vendors. A file with no vendor name is filed under Others. An existing
    ''' vendor with the same name, ignoring case, receives the device through AddDevice; otherwise a
    ''' new Vendor is built from TmpDriver.
    ''' </summary>
    Public Sub AddDriver()
        If TmpDriver.Vendor = "" Then
            TmpDriver.Vendor = "Others"
        End If

        Dim vndr As Vendor = Vendors.Find(AddressOf SameVendor)

        If IsNothing(vndr) Then
            Vendors.Add(New Vendor(TmpDriver))
        Else
            vndr.AddDevice(TmpDriver)
        End If
    End Sub


    ''' <summary>
    ''' Reads a driver stream into TmpDriver. Query blocks are gathered over several lines first and
    ''' power command lines are captured. Every line, including the last line of a query block, then
    ''' goes to ParseLine. Any exception, such as a malformed number or a query block cut off by the
    ''' end of the stream, makes it return False; unknown lines are only logged.
    ''' </summary>
    Private Function ParseStream(ByVal s As IO.Stream) As Boolean
        Try
            fileFormat = 0

            Using sr As New IO.StreamReader(s)
                Dim curLine As String
                curLine = sr.ReadLine()
                ' checking power,lamp hour
                While (curLine IsNot Nothing)

                    If curLine.Contains("POWER_QUERY") Then
                        Dim pwrQuery As String = ""
                        Dim queryParam() As String = New String() {}
                        ' Lines after POWER_QUERY are joined without separators until one contains
                        ' Alert, which is the AlertEnabled line that ends each block
                        ' GetQueryDriverLine writes. The joined text is then split on semicolons.
                        ' If the stream ends first, ReadLine returns Nothing and Contains throws,
                        ' which the Catch turns into False.
                        While True
                            curLine = sr.ReadLine()
                            pwrQuery = pwrQuery + curLine
                            queryParam = pwrQuery.Split(";")
                            If curLine.Contains("Alert") Then Exit While
                        End While

                        QueryParse(queryParam)

                    ElseIf curLine.Contains("LAMP_HOUR_QUERY") Then
                        Dim lampQuery As String = ""
                        Dim queryParam() As String = New String() {}

                        ' Same collection as for POWER_QUERY. The empty line the writer puts after
                        ' LAMP_HOUR_QUERY adds nothing to the joined text.
                        While True
                            curLine = sr.ReadLine()
                            lampQuery = lampQuery + curLine
                            queryParam = lampQuery.Split(";")
                            If curLine.Contains("Alert") Then Exit While
                        End While
                        QueryParse(queryParam)

                    End If

                    ' Takes the text between the first = and the last character, so
                    ' POWER_ON_CMD=Standby; gives Standby. The line still goes on to ParseLine,
                    ' which logs it as unknown.
                    If curLine.Contains("POWER_ON") = True Then
                        TmpDriver.PowerOn = curLine.Substring(curLine.IndexOf("=") + 1, curLine.Length - (curLine.IndexOf("=") + 1) - 1)
                    ElseIf curLine.Contains("POWER_OFF") = True Then
                        TmpDriver.PowerOff = curLine.Substring(curLine.IndexOf("=") + 1, curLine.Length - (curLine.IndexOf("=") + 1) - 1)
                    End If

                    ' After a query block, curLine holds the AlertEnabled line, which ParseLine
                    ' does not recognise and so logs.
                    If Not (ParseLine(curLine)) Then
                        Console.WriteLine("Unknown line """ + curLine + """ in stream ")
                    End If
                    curLine = sr.ReadLine()
                End While

                sr.Close()
            End Using

        Catch ex As Exception
            Console.WriteLine("The stream could not be parsed")
            Console.WriteLine(ex.Message)

            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Fills the Power query (index 0) or the Lamp Hour query (index 1) of TmpDriver from the
    ''' semicolon-separated entries of one query block. The first loop finds the positions of the
    ''' first entry containing { and the first containing }, and expected results are read from the
    ''' entries strictly between them.
    ''' </summary>
    Private Sub QueryParse(ByVal params() As String)
        Dim inServicesHere As Integer = 0
        Dim temp As Integer = 0
        Dim inside As Boolean = False
        Dim service As Boolean = False
        Dim index As Integer = 0

        For Each s As String In params
            ' inServicesHere counts entries until the first one containing {, so it ends as that
            ' entry's index; temp does the same for }. For example, entries QueryType=POWER,
            ' QueryName=P, QueryCommand=X, ExpectedResult={, ON,a=1, OFF,b=2, } give 3 and 6, so
            ' entries 4 and 5 are read as results.
            If s.Contains("{") Then
                inServicesHere = inServicesHere
                inside = True
            Else
                If inside = False Then inServicesHere += 1
            End If

            If s.Contains("}") Then
                temp = temp
                service = True
            Else
                If service = False Then temp += 1
            End If

        Next

        For Each s As String In params
            Dim str() As String = s.Split("=")

            Dim type As Integer
            ' The block's first entry is its QueryType line, so a POWER type selects index 0 and
            ' anything else selects index 1.
            If params(0).Contains("POWER") Then
                type = 0
            Else
                type = 1
            End If

            Select Case str(0)
                Case "QueryType"
                    ' The two-entry query list is created at the first QueryType entry, with Power
                    ' at 0 and Lamp Hour at 1 to match the type index. If the first block's first
                    ' keyed entry is not QueryType, the other cases run while Queries is still
                    ' Nothing and throw.
                    If TmpDriver.Queries Is Nothing Then
                        TmpDriver.Queries = New List(Of Query)
                        TmpDriver.Queries.Add(New Query("Power", QueryType.POWER))
                        TmpDriver.Queries.Add(New Query("Lamp Hour", QueryType.LAMP_HOUR))
                    End If
                Case "QueryName"
                    TmpDriver.Queries(type).QueryName = str(1)
                Case "QueryCommand"
                    TmpDriver.Queries(type).QueryCommand = str(1)
                Case "ExpectedResult"
                    Dim pwrRes As String()
                    Dim pwrStatus As String()

                    index = 0

                    ' Each result entry is read as status,key=command. The text before the comma
                    ' becomes the CommandStatus, the part between the comma and the = becomes the
                    ' status key, and the text after the = becomes the command string. Results
                    ' fill QueryExceptedResult in order from slot 0.
                    For i As Integer = inServicesHere + 1 To temp - 1
                        pwrRes = params(i).Split("=")
                        pwrStatus = params(i).Split(",")
                        TmpDriver.Queries(type).QueryExceptedResult(index)._statusKey = pwrStatus(1).Split("=")(0)
                        TmpDriver.Queries(type).QueryExceptedResult(index)._CommandStatus = New CommandStatus(pwrStatus(0))
                        TmpDriver.Queries(type).QueryExceptedResult(index)._commandString = pwrRes(1)

                        index = index + 1
                    Next
                Case "MaxLampHour"
                    TmpDriver.Queries(type)._maxLampHour = str(1)
                Case "QueryFormat"
                    ' The format holds six comma-separated fields with quoted letter codes, for
                    ' example 0,"C",13,"A","B","H". In order: start position; stop kind (C char, L
                    ' length, E end of response); stop value; answer format (A ASCII, B binary
                    ' hex, T bit, H ASCII base 16); a bit number for the bit format, otherwise
                    ' endianness (B big, L little); and response units (H, M, S, N, T). An unknown
                    ' letter leaves that property at its default.
                    Dim qf As String() = s.Split("=")(1).Split(",")

                    TmpDriver.Queries(type).QueryFormat = New QueryFormat()
                    TmpDriver.Queries(type).QueryFormat.Begin = Integer.Parse(qf(0))

                    Select Case qf(1)
                        Case """C"""
                            TmpDriver.Queries(type).QueryFormat.StopF = StopFiled.BY_CHAR
                        Case """L"""
                            TmpDriver.Queries(type).QueryFormat.StopF = StopFiled.BY_LENGTH
                        Case """E"""
                            TmpDriver.Queries(type).QueryFormat.StopF = StopFiled.END_OF_RES
                    End Select

                    TmpDriver.Queries(type).QueryFormat.StopValue = qf(2)

                    Select Case qf(3)
                        Case """A"""
                            TmpDriver.Queries(type).QueryFormat.AnswerFormat = AnswerFormat.ASCII
                        Case """B"""
                            TmpDriver.Queries(type).QueryFormat.AnswerFormat = AnswerFormat.BINARY_HEX
                        Case """T"""
                            TmpDriver.Queries(type).QueryFormat.AnswerFormat = AnswerFormat.BIT
                        Case """H"""
                            TmpDriver.Queries(type).QueryFormat.AnswerFormat = AnswerFormat.ASCII_BASE_16
                    End Select

                    If TmpDriver.Queries(type).QueryFormat.AnswerFormat = AnswerFormat.BIT Then
                        TmpDriver.Queries(type).QueryFormat._bitNum = qf(4)
                    Else

                        Select Case qf(4)
                            Case """B"""
                                TmpDriver.Queries(type).QueryFormat.EndianType = EndainType.BIG_ENDIAN
                            Case """L"""
                                TmpDriver.Queries(type).QueryFormat.EndianType = EndainType.LITTLE_ENDIAN
                        End Select
                    End If

                    Select Case qf(5)
                        Case """H"""
                            TmpDriver.Queries(type).QueryFormat.ResponseUnits = ResponseUnits.HOUR
                        Case """M"""
                            TmpDriver.Queries(type).QueryFormat.ResponseUnits = ResponseUnits.MINUTES
                        Case """S"""
                            TmpDriver.Queries(type).QueryFormat.ResponseUnits = ResponseUnits.SECONDS
                        Case """N"""
                            TmpDriver.Queries(type).QueryFormat.ResponseUnits = ResponseUnits.NONE
                        Case """T"""
                            TmpDriver.Queries(type).QueryFormat.ResponseUnits = ResponseUnits.USE_LOOKUP_TABLE
                    End Select
                ' Thresholds are appended in file order, so the order the writer emits Alerts(0)
                ' and Alerts(1) is kept.
                Case "WARNING"
                    Dim w As Alerts
                    w._sevirity = AlertsSevirity.WARNING
                    w._value = str(1)
                    If TmpDriver.Queries(type).Alerts Is Nothing Then TmpDriver.Queries(type).Alerts = New List(Of Alerts)
                    TmpDriver.Queries(type).Alerts.Add(w)
                Case "CRITICAL"
                    Dim w As Alerts
                    w._sevirity = AlertsSevirity.CRITICAL
                    w._value = str(1)
                    If TmpDriver.Queries(type).Alerts Is Nothing Then TmpDriver.Queries(type).Alerts = New List(Of Alerts)
                    TmpDriver.Queries(type).Alerts.Add(w)
                Case "AlertEnabled"
                    ' CBool accepts the True and False text that Boolean.ToString produces in
                    ' GetQueryDriverLine.
                    TmpDriver.Queries(type)._isAlertsEnabled = CBool(str(1))
            End Select
        Next
    End Sub
    ''' <summary>
    ''' Parses a plain-text driver file straight from disk, passing each line to ParseLine only; it
    ''' does not handle query blocks or power command lines.
    ''' </summary>
    Private Function ParseFile(ByVal f As String) As Boolean
        Try
            fileFormat = 0

            Using sr As New System.IO.StreamReader(f)
                Dim curLine As String
                curLine = sr.ReadLine()

                While (Not (curLine Is Nothing))
                    If Not ParseLine(curLine) Then
                        Console.WriteLine("Unknown line """ + curLine + """ in file " + f)
                    End If
                    curLine = sr.ReadLine()
                End While

                sr.Close()
            End Using

        Catch ex As Exception
            Console.WriteLine("The file " + f + " could not be read:")
            Console.WriteLine(ex.Message)

            Return False
        End Try

        Return True
    End Function
    ''' <summary>
    ''' Splits the line at the first = only, so values may themselves contain =. Keys fill
    ''' TmpDriver's names, serial settings and date, and command lines append a Command. Group,
    ''' Table, TableIndex and TableLevel change the last command appended, which throws if none
    ''' exists yet. Returns False only for an unknown key; empty lines are accepted.
    ''' </summary>
    Private Function ParseLine(ByVal Line As String) As Boolean
        Dim strs As String() = Line.Split(New [Char]() {"="c}, 2)

        Select Case strs(0)
            Case "Group"
                ' The value is the text after the =, with its final character (the semicolon)
                ' removed, so Group=Inputs; gives Inputs.
                TmpDriver.Commands.Item(TmpDriver.Commands.Count - 1).CommandGroup = Line.Substring(Line.IndexOf("=") + 1, Line.Length - (Line.IndexOf("=") + 1) - 1)
            Case "Table"
                TmpDriver.Commands.Item(TmpDriver.Commands.Count - 1).CommandTable = Line.Substring(Line.IndexOf("=") + 1, Line.Length - (Line.IndexOf("=") + 1) - 1)
            Case "TableIndex"
                Dim tblIndex As String = Line.Substring(Line.IndexOf("=") + 1, Line.Length - (Line.IndexOf("=") + 1) - 1)
                ' Integer.Parse throws on a non-numeric index, which ends the parse through
                ' ParseStream's Catch.
                TmpDriver.Commands.Item(TmpDriver.Commands.Count - 1).CommandTableIndex = Integer.Parse(tblIndex)
            Case "TableLevel"
                Dim tblLevel As String = Line.Substring(Line.IndexOf("=") + 1, Line.Length - (Line.IndexOf("=") + 1) - 1)
                TmpDriver.Commands.Item(TmpDriver.Commands.Count - 1).CommandTableLevel = Integer.Parse(tblLevel)
            ' Each case accepts two key spellings for the same field.
            Case "DRV-MFG-NAME", "DEV-MFG"
                TmpDriver.Vendor = strs(1)
            Case "DRV-DEV-TYPE", "DEV-TYPE"
                TmpDriver.Device = strs(1)
            Case "DRV-REV", "DEV-REV"
                TmpDriver.Revision = strs(1)
            Case "DRV-SER-PARAMS", "SERIAL-PARAMS"
                TmpDriver.SerParams = GetSerialParams(strs(1))
            ' For these keys the value is split at the first double quote. A first part of IRCODE,
            ' or the DRV-IRCODE key, marks the command as IR, and the part after the quote is read
            ' as a number list.
            Case "DRV-SERCODE", "DRV-IRCODE"

                Dim codeStrs As String() = (strs(1)).Split(New [Char]() {""""c}, 2)
                If codeStrs(0) = "IRCODE" Or strs(0) = "DRV-IRCODE" Then
                    TmpDriver.Commands.Add(New Command(codeStrs(0), IntList2Bytes(codeStrs(1)), True))
                Else
                    TmpDriver.Commands.Add(New Command(codeStrs(0), IntList2Bytes(codeStrs(1))))
                End If
            Case "IR-SIGNAL"
                ' From format 3 on, an IR-SIGNAL value has the form "description";byte list; and
                ' is split on semicolons outside quotes, with the byte list going through
                ' MixList2Bytes, which drops the command when its bytes do not convert. Lower
                ' formats use description,numbers split at the first comma.
                If fileFormat >= 3 Then
                    ' For example, "Menu";0x1B,0x41; splits into "Menu" and 0x1B,0x41, and the
                    ' trailing empty part is not kept.
                    strs = SplitDelimitedLine(strs(1), ";", """")
                    strs(0) = StripQuotMarks(strs(0))

                    Dim bytes() As Byte = MixList2Bytes(strs(1))
                    If Not bytes Is Nothing Then
                        TmpDriver.Commands.Add(New Command(strs(0), bytes, True))
                    End If
                Else
                    strs = (strs(1)).Split(New [Char]() {","c}, 2, StringSplitOptions.RemoveEmptyEntries)
                    strs(0) = StripQuotMarks(strs(0))

                    Dim bytes() As Byte = IntList2Bytes(strs(1))
                    If Not bytes Is Nothing Then
                        TmpDriver.Commands.Add(New Command(strs(0), bytes, True))
                    End If
                End If
            Case "BYTES-CMD"
                strs = (strs(1)).Split(New [Char]() {","c}, 2, StringSplitOptions.RemoveEmptyEntries)
                strs(0) = StripQuotMarks(strs(0))

                Dim bytes() As Byte = IntList2Bytes(strs(1))
                If Not bytes Is Nothing Then
                    TmpDriver.Commands.Add(New Command(strs(0), bytes))
                End If
            Case "HEX-CMD"
                strs = (strs(1)).Split(New [Char]() {","c}, 2, StringSplitOptions.RemoveEmptyEntries)
                strs(0) = StripQuotMarks(strs(0))

                Dim bytes() As Byte = HexList2Bytes(strs(1))
                If Not bytes Is Nothing Then
                    TmpDriver.Commands.Add(New Command(strs(0), bytes))
                End If
            Case "STR-CMD"
                strs = (strs(1)).Split(New [Char]() {","c}, 2, StringSplitOptions.RemoveEmptyEntries)
                strs(0) = StripQuotMarks(strs(0))

                ' The text after the first comma is stored as ASCII bytes exactly as written,
                ' without removing quotes.
                Dim bytes() As Byte = System.Text.Encoding.ASCII.GetBytes(strs(1))
                If Not bytes Is Nothing Then
                    TmpDriver.Commands.Add(New Command(strs(0), bytes))
                End If
            ' MIX-CMD is the layout GetCommandDriverLine writes. The quoted description may
            ' contain semicolons because SplitDelimitedLine ignores them inside quotes.
            Case "MIX-CMD"
                strs = SplitDelimitedLine(strs(1), ";", """")
                strs(0) = StripQuotMarks(strs(0))

                Dim bytes() As Byte = MixList2Bytes(strs(1))
                If Not bytes Is Nothing Then
                    TmpDriver.Commands.Add(New Command(strs(0), bytes))
                End If

            Case "DRV-FILE-FORMAT"
                ' A value that is not a number from 0 to 255 sets the format to 0.
                If Not [Byte].TryParse(strs(1), fileFormat) Then
                    fileFormat = 0
                End If
            Case "DRV-REV-DATE"
                ' ParseDate returns the default DateTime when the value does not have three
                ' dash-separated fields.
                TmpDriver.RevisionDate = ParseDate(strs(1))

            Case ""
                ' Ignore empty lines
            Case Else
                Return False ' Everything else is an error
        End Select
        Return True
    End Function
    ''' <summary>
    ''' Reads year-month-day split at dashes. Fewer than three fields return the default DateTime,
    ''' and a non-numeric field or an impossible date throws from CInt or the DateTime constructor.
    ''' </summary>
    Public Function ParseDate(ByVal s As String) As DateTime
        Dim dateFields As String() = s.Split(New [Char]() {"-"c}, 3)
        If dateFields Is Nothing OrElse dateFields.Length <> 3 Then
            Return Nothing
        End If

        Dim parsedDate As New DateTime(CInt(dateFields(0)), CInt(dateFields(1)), CInt(dateFields(2)))
        Return parsedDate
    End Function
    ''' <summary>
    ''' Converts a comma- or space-separated list of decimal and 0x hex numbers into bytes, so
    ''' 27,0x41 gives 27 and 65. A leading comma and surrounding double quotes are removed first.
    ''' Val reads &amp;H text as hex and returns 0 for text it cannot read. A value above 255 makes
    ''' the Byte conversion throw, and an empty string throws at BList(0).
    ''' </summary>
    Public Function IntList2Bytes(ByVal BList As String) As Byte()

        Dim bytes As New List(Of Byte)
        Dim dataArray() As String
        Dim Str As String

        If BList(0) = "," Then BList = Right(BList, BList.Length - 1) 'remove the comma as the first character (backward compatability)

        BList = StripQuotMarks(BList)

        ' A comma takes precedence: when any comma is present, spaces are only trimmed from each
        ' token, not used as separators.
        If BList.Contains(",") Then
            dataArray = BList.Split(",")
        Else
            dataArray = BList.Split(" ")
        End If

        For Each Str In dataArray
            Str = Str.Trim()
            If Str.StartsWith("0x") Then Str = "&H" + Right(Str, Str.Length - 2)
            bytes.Add(Val(Str))
        Next
        Return bytes.ToArray()
    End Function
    ''' <summary>
    ''' Splits a line at Delimiter except inside Qualifier quotes, keeping the quote characters in
    ''' the parts. Each quote toggles the inside state, so a doubled quote toggles twice and stays
    ''' inside. Empty parts between delimiters are kept, but a trailing empty part is not.
    ''' </summary>
    Private Function SplitDelimitedLine(ByVal CurrentLine As String, ByVal Delimiter As String, ByVal Qualifier As String) As String()
        Dim c As Char
        Dim strList As New List(Of String)
        Dim outOfQuotes As Boolean = True
        Dim oldStart As Integer = 0
        Dim iter As Integer
        Dim iterResult As String = ""

        For iter = 1 To Len(CurrentLine)
            c = CChar(Mid(CurrentLine, iter, 1))

            Select Case c
                Case CChar(Qualifier)
                    If (outOfQuotes) Then
                        outOfQuotes = False
                    Else
                        outOfQuotes = True
                    End If
                    iterResult += CStr(c)
                Case CChar(Delimiter)
                    If (outOfQuotes) Then
                        strList.Add(iterResult)
                        iterResult = ""
                        oldStart += 1
                    Else
                        iterResult += CStr(c)
                    End If
                Case Else
                    iterResult += CStr(c)
            End Select
        Next

        If iterResult.Length > 0 Then
            strList.Add(iterResult)
        End If

        Return strList.ToArray()
    End Function

    ''' <summary>
    ''' Splits at any of the delimiter characters, but treats the text from an opening qualifier to
    ''' its closing quote, found by FindEnclosingQuoteIndex, as one unit, so delimiters inside it
    ''' are kept. For example, with comma and space as delimiters, "ab,c",0x0D gives "ab,c" and
    ''' 0x0D. Consecutive delimiters produce empty parts, which MixList2Bytes skips.
    ''' </summary>
    Private Function SplitDelimitedLine2(ByVal line As String, ByVal delimiters As Char(), ByVal stringQualifiers As Char()) As String()
        If delimiters Is Nothing Then
            delimiters = New Char() {}
        End If

        If stringQualifiers Is Nothing Then
            stringQualifiers = New Char() {}
        End If

        Dim foundDelimiter As Boolean
        Dim enclosedInQuotes As Boolean
        Dim iterResult As String = String.Empty
        Dim result As New List(Of String)
        Dim lastEndingQuoteIndex As Integer = -1

        For p As Integer = 0 To line.Length - 1
            Dim ch As Char = line(p)
            foundDelimiter = False

            ' Try to find delimiter
            For Each d As Char In delimiters
                If ch = d Then
                    foundDelimiter = True
                    Exit For
                End If
            Next

            ' Try to find quote
            enclosedInQuotes = False
            For Each q As Char In stringQualifiers
                If ch = q Then
                    enclosedInQuotes = True
                    Exit For
                End If
            Next

            ' Every character up to the closing quote found for the last opening quote is copied
            ' unchanged, delimiters and escaped quotes included. When no closing quote exists the
            ' index is -1, and the rest of the line splits normally.
            If lastEndingQuoteIndex >= 0 And p <= lastEndingQuoteIndex Then
                iterResult += ch
            Else
                If foundDelimiter Then
                    result.Add(iterResult)
                    iterResult = String.Empty
                Else
                    If enclosedInQuotes Then
                        lastEndingQuoteIndex = FindEnclosingQuoteIndex(line, p + 1, ch)
                        iterResult += ch
                    Else
                        iterResult += ch
                    End If
                End If
            End If
        Next

        If iterResult.Length > 0 Then
            result.Add(iterResult)
        End If

        Return result.ToArray()
    End Function

    ''' <summary>
    ''' Accepts a string wrapped in matching double or single quotes whose inner quotes of that kind
    ''' appear only in doubled pairs. So "ab""c" passes, while "ab"c" fails because its inner quote
    ''' has no neighbouring quote. Strings of one character or less, or with unmatched outer quotes,
    ''' fail, and a run of three inner quotes fails the odd-count test.
    ''' </summary>
    Public Function IsValidString(ByVal str As String) As Boolean
        If str.Length <= 1 Then
            Return False
        End If

        If str(0) <> """" And str(0) <> "'" Then
            Return False
        End If
        Dim quot As String = str(0)

        If str(str.Length - 1) <> quot Then Return False

        Dim quotCount As Integer = 0
        For itr As Integer = 1 To str.Length - 2
            If str(itr) = quot Then
                quotCount += 1

                Dim leftQuot As Boolean = False
                Dim rightQuot As Boolean = False
                ' The itr > 1 and itr < Length - 2 tests keep the outer quotes from counting as
                ' neighbours, so a quote beside the opening or closing quote needs its partner on
                ' the inner side.
                If str(itr - 1) = quot And itr > 1 Then
                    leftQuot = True
                End If
                If str(itr + 1) = quot And itr < str.Length - 2 Then
                    rightQuot = True
                End If
                If leftQuot = False And rightQuot = False Then
                    Return False
                End If
            End If

        Next

        If quotCount Mod 2 = 1 Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Returns the index of the quote that closes a quoted run starting at startIndex, skipping
    ''' doubled quotes as escapes, or -1 when no quote follows. For example, in "a""b",1 with
    ''' startIndex 1, the adjacent quotes at 2 and 3 are skipped and the quote at 5, with no quote
    ''' right after it, is returned.
    ''' </summary>
    Public Function FindEnclosingQuoteIndex(ByVal str As String, ByVal startIndex As Integer, ByVal quote As Char) As Integer
        Dim result As Integer = -1    ' the value to be returned

        ' Initialize both pointers to outside the enclosed quotes
        Dim p1 As Integer = startIndex - 1
        Dim p2 As Integer = -1

        Dim foundEndIndex As Boolean = False
        While foundEndIndex = False
            p1 = str.IndexOf(quote, p1 + 1)

            If p1 >= 0 Then
                p2 = str.IndexOf(quote, p1 + 1)
            End If

            If p1 < 0 Then
                result = -1                 ' There are no enclosing quotes at all - bail
                foundEndIndex = True
            ElseIf p2 < 0 Or p1 < (p2 - 1) Then
                result = p1                 ' Found enclosing quotes
                foundEndIndex = True
            Else
                ' Check for escaped quotes
                If p1 = (p2 - 1) Then
                    ' Adjacent quotes form an escape pair; moving p1 to the second quote makes the
                    ' next search start after the pair.
                    p1 = p2
                End If
            End If
        End While

        Return result
    End Function

    ''' <summary>
    ''' Turns each run of spaces outside quotes into one comma and copies quoted runs unchanged, so
    ''' 1B 41  "a b" becomes 1B,41,"a b". An opening quote with no closing quote leaves
    ''' lastQuoteIndex at -1, so later spaces are still converted.
    ''' </summary>
    Public Function ConvertSpacesToCommas(ByVal str As String) As String
        Dim result As String = ""
        Dim enclosedInQuotes As Boolean = False
        Dim processNextComma As Boolean = True
        Dim lastQuoteIndex As Integer = -1

        For p As Integer = 0 To str.Length - 1
            ' A position counts as inside quotes when a closing quote was found and p has not
            ' passed it; the closing quote itself falls into the copy branch.
            enclosedInQuotes = Not (lastQuoteIndex = -1 Or p > lastQuoteIndex)

            If Not enclosedInQuotes And str(p) = " " Then
                ' processNextComma is cleared after a comma is emitted and set again by any other
                ' character, so only the first space of a run produces a comma.
                If processNextComma Then
                    result += ","
                End If

                processNextComma = False
            ElseIf Not enclosedInQuotes And (str(p) = """" Or str(p) = "'") Then
                lastQuoteIndex = FindEnclosingQuoteIndex(str, p + 1, str(p))
                result += str(p)
                processNextComma = True
            Else
                result += str(p)
                processNextComma = True
            End If
        Next

        Return result
    End Function


    ''' <summary>
    ''' Converts a mixed list of numbers and quoted text into bytes. It returns Nothing for an empty
    ''' list, an invalid quoted part or a number outside 0 to 255. Numbers may be decimal or hex
    ''' written as 0x1B, H1B, 1BH or $1B. With numbersAreHex, bare tokens of up to two characters
    ''' are hex, and an unbroken even-length hex string such as 1B41 is first spaced into 1B 41.
    ''' </summary>
    Public Function MixList2Bytes(ByVal BList As String, Optional ByVal numbersAreHex As Boolean = False) As Byte()

        Dim bytes As New List(Of Byte)

        If BList = "" Then Return Nothing

        If BList(0) = "," Then BList = Right(BList, BList.Length - 1) 'remove the comma as the first character (backward compatability)

        Dim hexstream As String = String.Empty

        If numbersAreHex Then
            BList = LTrim(RTrim(BList))
        End If

        ' The packed-hex path needs numbersAreHex, an even length, no quotes or spaces, and only
        ' 0-9 and A-F in either case. Any other character leaves hexstream empty, and the original
        ' list is split instead.
        If numbersAreHex And BList.Length Mod 2 = 0 And Not BList.Contains("""") And Not BList.Contains(" ") Then
            Dim bInvalid As Boolean = False
            For itr As Integer = 0 To BList.Length - 1
                If (BList(itr) >= "0" And BList(itr) <= "9") Or (BList(itr).ToString.ToUpper >= "A" And BList(itr).ToString.ToUpper <= "F") Then
                Else
                    bInvalid = True
                End If
            Next

            If bInvalid = False Then
                For itr As Integer = 0 To BList.Length - 1
                    hexstream = hexstream + BList(itr)
                    ' A space is inserted after every second character except the last, so 0D0A
                    ' becomes 0D 0A.
                    If itr Mod 2 = 1 And itr < BList.Length - 1 Then hexstream = hexstream + " "
                Next
            End If
        End If

        Dim parts As String()

        If String.IsNullOrEmpty(hexstream) Then
            parts = SplitDelimitedLine2(BList, ", ".ToCharArray, """'".ToCharArray)
        Else
            parts = SplitDelimitedLine2(hexstream, ", ".ToCharArray, """'".ToCharArray)
        End If

        For Each part As String In parts
            part = part.Trim()

            If part.Length = 0 Then
                Continue For
            End If

            If part(0) = """" Or part(0) = "'" Then
                Dim qtChar As String = part(0)

                ' Quoted text contributes its ASCII bytes after the outer quotes are removed and
                ' doubled quotes are collapsed, so 'it''s' gives the bytes of it's.
                If IsValidString(part) Then
                    part = Mid(part, 2, part.Length - 2)
                    part = part.Replace(qtChar + qtChar, qtChar)
                    bytes.AddRange(System.Text.Encoding.ASCII.GetBytes(part))
                Else
                    Return Nothing
                End If
            Else
                ' Each hex notation is rewritten to the &H form that CDbl reads, so 0x1B, H1B, 1BH
                ' and $1B all become &H01B, which converts to 27. A plain token stays decimal
                ' unless numbersAreHex is set and the token has at most two characters.
                If part.ToUpper.StartsWith("0X") Then
                    part = "&H0" + Right(part, part.Length - 2)
                ElseIf part.ToUpper.StartsWith("H") Then
                    part = "&H0" + Right(part, part.Length - 1)
                ElseIf part.ToUpper.EndsWith("H") Then
                    part = "&H0" + Left(part, part.Length - 1)
                ElseIf part.StartsWith("$") Then
                    part = "&H0" + Right(part, part.Length - 1)
                ElseIf numbersAreHex AndAlso part.Length <= 2 Then
                    part = "&H0" + part
                End If

                Dim num As Double
                Try
                    ' CDbl accepts decimal and &H text; anything it cannot convert makes the whole
                    ' list invalid.
                    num = CDbl(part)
                Catch ex As Exception
                    Return Nothing
                End Try

                ' The range check runs before CByte. A fractional decimal such as 1.6 passes it
                ' and is rounded by CByte.
                If num < 0 Or num > 255 Then
                    Return Nothing
                End If

                bytes.Add(CByte(num))
            End If
        Next

        Return bytes.ToArray()
    End Function
    ''' <summary>
    ''' Like IntList2Bytes, but every token is read as hex, with or without 0x, so 10 gives 16 and
    ''' 0x1B gives 27. Values above FF make the Byte conversion throw.
    ''' </summary>
    Public Function HexList2Bytes(ByVal BList As String) As Byte()

        Dim bytes As New List(Of Byte)
        Dim dataArray() As String
        Dim Str As String

        If BList(0) = "," Then BList = Right(BList, BList.Length - 1) 'remove the comma as the first character (backward compatability)

        BList = StripQuotMarks(BList)

        If BList.Contains(",") Then
            dataArray = BList.Split(",")
        Else
            dataArray = BList.Split(" ")
        End If

        For Each Str In dataArray
            Str = Str.Trim()
            If Str.StartsWith("0x") Then
                Str = "&H" + Right(Str, Str.Length - 2)
            Else
                Str = "&H" + Str
            End If

            bytes.Add(Val(Str))
        Next
        Return bytes.ToArray()
    End Function

    ''' <summary>
    ''' Trims surrounding white space and removes at most one double quote from each end, so "Menu"
    ''' gives Menu; quotes inside the text are kept.
    ''' </summary>
    Public Function StripQuotMarks(ByVal Str As String) As String
        Str = Str.Trim()

        If Str.Length = 0 Then Return ""
        If Str(0) = """" Then Str = Right(Str, Str.Length - 1)
        If Str.Length = 0 Then Return ""
        If Str(Str.Length - 1) = """" Then Str = Left(Str, Str.Length - 1)
        Return Str
    End Function

    '
    ' Data conversion functions
    '
    Public Shared Function BytesVectorToMix(ByVal bytesVector() As Byte, ByVal forceASCII As Boolean, ByVal prefix As String, ByVal suffix As String, ByVal delimiter As String) As String
        ' Renders printable bytes as characters grouped inside double quotes and other bytes as
        ' prefix, two hex digits and suffix, separated by the delimiter; bFirstTime is True while
        ' a quoted run is open. For example, with prefix 0x, empty suffix and comma delimiter,
        ' bytes 72, 105, 13 give "Hi",0x0D and bytes 13, 72 give 0x0D,"H". Nothing gives Nothing.
        Dim mixData As String = ""
        Dim current As String = ""
        Dim bFirstTime As Boolean = False

        If bytesVector Is Nothing Then
            Return Nothing
        Else
            For itr As Integer = 0 To bytesVector.Length - 1
                current = ""
                ' Space through tilde count as printable, except the double quote (34), which is
                ' written as hex unless forceASCII quotes every byte.
                If forceASCII Or (bytesVector(itr) >= Asc(" ") And bytesVector(itr) <= Asc("~") And bytesVector(itr) <> 34) Then
                    current = Chr(bytesVector(itr))
                    If bFirstTime = False Then
                        current = """" + current
                    End If
                    bFirstTime = True
                Else
                    current = bytesVector(itr).ToString("X")
                    If current.Length = 1 Then
                        current = "0" + current
                    End If

                    current = prefix + current
                    If bFirstTime = True Then
                        current = """" + delimiter + current
                    End If
                    current = current + suffix

                    ' No delimiter is added after the last byte; a quoted run that ends the vector
                    ' is closed after the loop instead.
                    If itr < bytesVector.Length - 1 Then
                        current = current + delimiter
                    End If

                    bFirstTime = False
                End If

                mixData = mixData + current
            Next

            If bFirstTime = True Then
                mixData = mixData + """"
            End If

            Return mixData
        End If
    End Function
    ''' <summary>
    ''' Writes each byte as prefix, two uppercase hex digits and suffix, with the delimiter only
    ''' between bytes. So 1 and 255 with prefix 0x and a comma-space delimiter give 0x01, 0xFF. An
    ''' empty array gives an empty string, and Nothing gives Nothing.
    ''' </summary>
    Public Shared Function BytesVectorToHex(ByVal bytesVector() As Byte, ByVal prefix As String, ByVal suffix As String, ByVal delimiter As String) As String
        Dim str As String = ""
        Dim current As String

        If bytesVector Is Nothing Then
            Return Nothing
        Else
            For itr As Integer = 0 To bytesVector.Length - 1
                current = bytesVector(itr).ToString("X")
                If current.Length = 1 Then
                    current = "0" + current
                End If

                str = str + prefix + current + suffix

                If itr < bytesVector.Length - 1 Then
                    str = str + delimiter
                End If
            Next

            Return str
        End If
    End Function
    ''' <summary>
    ''' Same layout as BytesVectorToHex but with decimal values, so 1 and 255 with no prefix and a
    ''' comma-space delimiter give 1, 255.
    ''' </summary>
    Public Shared Function BytesVectorToDecimal(ByVal bytesVector() As Byte, ByVal prefix As String, ByVal suffix As String, ByVal delimiter As String) As String
        Dim str As String = ""
        Dim current As String

        If bytesVector Is Nothing Then
            Return Nothing
        Else
            For itr As Integer = 0 To bytesVector.Length - 1
                current = bytesVector(itr).ToString()
                str = str + prefix + current + suffix

                If itr < bytesVector.Length - 1 Then
                    str = str + delimiter
                End If
            Next

            Return str
        End If
    End Function
    ''' <summary>
    ''' Reads baud rate, data bits, parity and stop bits, so 9600,8,N,1 gives 9600 baud, 8 data
    ''' bits, no parity and 1 stop bit. Val turns unreadable numbers into 0. A parity letter other
    ''' than N, E or O, in either case, leaves Parity unset, and fewer than four fields throw.
    ''' </summary>
    Public Function GetSerialParams(ByVal ParamsStr As String) As SerialParams
        Dim sp As New SerialParams
        Dim fields() As String = ParamsStr.Split(",")

        sp.BaudRate = Val(fields(0))
        sp.DataBits = Val(fields(1))

        Select Case fields(2)
            Case "N", "n"
                sp.Parity = SerialParities.None
            Case "E", "e"
                sp.Parity = SerialParities.Even
            Case "O", "o"
                sp.Parity = SerialParities.Odd
        End Select

        sp.StopBits = Val(fields(3))

        Return sp
    End Function

    '
    ' Extraction related
    '
    Public Function GetVendors() As List(Of Vendor)
        ' Sorts the shared Vendors list in place and returns that same list, so changes the caller
        ' makes to it change the library.
        Vendors.Sort()
        Return Vendors
    End Function

    ''' <summary>
    ''' Looks up a command by exact, case-sensitive names, one level at a time. An empty name, or a
    ''' level with no match, returns Nothing. When names repeat at a level, the last match is used
    ''' because the loops do not stop early. Command.GetBytes fills the bytes variable passed to it.
    ''' </summary>
    Public Function GetCommandBytes(ByVal vendorName As String, ByVal deviceName As String, ByVal revisionName As String, ByVal commandName As String) As Byte()
        Dim bytes() As Byte = Nothing
        Dim foundVendor As Vendor = Nothing
        Dim foundDevice As Device = Nothing
        Dim foundRevision As Revision = Nothing
        Dim foundCommand As Command = Nothing
        If vendorName = "" Then
            Return Nothing
        Else
            For itr1 As Integer = 0 To Vendors.Count - 1
                If Vendors(itr1).GetName() = vendorName Then
                    foundVendor = Vendors(itr1)
                End If
            Next
            If foundVendor Is Nothing Or deviceName = "" Then
                Return Nothing
            Else
                For itr2 As Integer = 0 To foundVendor.GetDevices().Count - 1
                    If foundVendor.GetDevices()(itr2).GetName() = deviceName Then
                        foundDevice = foundVendor.GetDevices()(itr2)
                    End If
                Next
                If foundDevice Is Nothing Or revisionName = "" Then
                    Return Nothing
                Else
                    For itr3 As Integer = 0 To foundDevice.GetRevisions().Count - 1
                        If foundDevice.GetRevisions()(itr3).GetName() = revisionName Then
                            foundRevision = foundDevice.GetRevisions()(itr3)
                        End If
                    Next
                    If foundRevision Is Nothing Or commandName = "" Then
                        Return Nothing
                    Else
                        For itr4 As Integer = 0 To foundRevision.GetCommands().Count - 1
                            If foundRevision.GetCommands()(itr4).GetName() = commandName Then
                                foundCommand = foundRevision.GetCommands()(itr4)
                            End If
                        Next
                        If foundCommand Is Nothing Then
                            Return Nothing
                        Else
                            foundCommand.GetBytes(bytes)
                            Return bytes
                        End If
                    End If
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Searches every vendor for commands whose bytes match, going through the vendor, device and
    ''' revision overloads in turn. Each level tags the matches with its own name, so every returned
    ''' command carries its vendor, device, revision and command name.
    ''' </summary>
    Public Function FindCommands(ByRef bytes As Byte()) As List(Of Command)
        Dim cmdList As New List(Of Command)

        If Not Vendors Is Nothing Then
            For itr As Integer = 0 To Vendors.Count - 1
                cmdList.AddRange(FindCommands(bytes, Vendors(itr)))
            Next
        End If

        Return cmdList
    End Function
    ''' <summary>
    ''' A Nothing vendor gives an empty list, so the tagging loop below never dereferences it; the
    ''' device overload below behaves the same way.
    ''' </summary>
    Public Function FindCommands(ByRef bytes As Byte(), ByRef pVendor As Vendor) As List(Of Command)
        Dim cmdList As New List(Of Command)
        If Not pVendor Is Nothing Then
            Dim devices As List(Of Device) = pVendor.GetDevices()
            For itr As Integer = 0 To devices.Count - 1
                cmdList.AddRange(FindCommands(bytes, devices(itr)))
            Next
        End If
        For itr As Integer = 0 To cmdList.Count - 1
            cmdList(itr).SetVendor(pVendor.GetName())
        Next


        Return cmdList
    End Function
    Public Function FindCommands(ByRef bytes As Byte(), ByRef pDevice As Device) As List(Of Command)
        Dim cmdList As New List(Of Command)
        If Not pDevice Is Nothing Then
            Dim revisions As List(Of Revision) = pDevice.GetRevisions()
            For itr As Integer = 0 To revisions.Count - 1
                cmdList.AddRange(FindCommands(bytes, revisions(itr)))
            Next
        End If
        For itr As Integer = 0 To cmdList.Count - 1
            cmdList(itr).SetDevice(pDevice.GetName())
        Next


        Return cmdList
    End Function
    ''' <summary>
    ''' Compares the bytes of each command in the revision with CompareByteVectors, then tags each
    ''' match with its own name as the command and with the revision's name.
    ''' </summary>
    Public Function FindCommands(ByRef bytes As Byte(), ByRef pRevision As Revision) As List(Of Command)
        Dim cmdList As New List(Of Command)
        If Not pRevision Is Nothing Then
            Dim commands As List(Of Command) = pRevision.GetCommands()
            Dim cur As Byte() = Nothing
            For itr As Integer = 0 To commands.Count - 1
                ' GetBytes refills cur for each command before the comparison.
                commands(itr).GetBytes(cur)
                If CompareByteVectors(cur, bytes) Then
                    cmdList.Add(commands(itr))
                End If
            Next
        End If
        For itr As Integer = 0 To cmdList.Count - 1
            cmdList(itr).SetCommand(cmdList(itr).GetName())
            cmdList(itr).SetRevision(pRevision.GetName())
        Next
        Return cmdList
    End Function


    ''' <summary>
    ''' Predicate for Vendors.Find in AddVendor. It matches the vendor whose name equals TestName
    ''' ignoring case, so TestName must be set before the search.
    ''' </summary>
    Public Function SameVendor2(ByVal other As Vendor) As Boolean
        If TestName.ToLower = other.GetName.ToLower Then
            Return True
        End If

        Return False
    End Function


    ''' <summary>
    ''' Merges a DriverFile into Vendors the way AddDriver does, except that a Nothing vendor name
    ''' skips the data entirely instead of filing it under Others. An empty name is searched for as
    ''' it stands.
    ''' </summary>
    Public Sub AddVendor(ByVal Data As DriverFile)
        If Data.Vendor Is Nothing Then Exit Sub

        TestName = Data.Vendor
        Dim Vndr As Vendor = Vendors.Find(AddressOf SameVendor2)

        If IsNothing(Vndr) Then
            Vendors.Add(New Vendor(Data))
        Else
            Vndr.AddDevice(Data)
        End If
    End Sub

    ''' <summary>
    ''' Root of the library: vendors hold devices, devices hold revisions and revisions hold
    ''' commands. It is public, so XmlSerializer writes it in Save and reads it in Load.
    ''' </summary>
    Public Vendors As List(Of Vendor)
End Class
