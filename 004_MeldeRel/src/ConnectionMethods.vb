' Drives a device over a Connection with text commands: setting its network ID and restarting it,
' mapping buttons, checking its model, setting its clock, formatting it and switching the K-NET
' function. It also moves configuration both ways. ReadConfiguration downloads projectFile.kpr
' over HTTP and unpacks it. SendConfigurationFiles calls CreateProjectKPT to generate script, INI,
' project, web and EDID files, pack them with KptCreator and hand the package to an upload
' control. Most device calls treat a reply containing "OK" as success and turn exceptions into a
' False or empty result, often with a dialog. SaveProjectKPR writes an info.txt entry of the form
' ProjectName=name into the project archive, and ReadConfiguration reads that same entry to
' restore the project file name.
Imports System.Threading
Imports System.IO
Imports System.ComponentModel
Imports System.Text

Imports kPacket
Imports KComm.Connections
Imports MeldeRel.Triggers

Module ConnectionMethods
    ''' <summary>
    ''' Returns as soon as the worker starts, so the success or failure dialog appears later, from
    ''' RunWorkerCompleted. For knetid 5 the command is "#MACH-NUM 5" followed by a newline. The
    ''' restart and reconnect happen only after an OK reply; any other reply shows a failure dialog
    ''' and closes the connection.
    ''' </summary>
    Sub SetKnetID(ByVal knetid As Integer, ByVal tempConnection As Connection, ByVal cntrlParent As Control)
        Dim snd As String = "#MACH-NUM " & knetid.ToString & vbNewLine
        Try
            Dim result As String = tempConnection.SendWaitResponse(snd)

            If result.Contains("OK") Then

                'reset needed
                Dim success As Boolean = False
                RestartDevice(tempConnection)

                ' The connection is closed before polling begins; TryConnectAfterRestart reopens
                ' it on each of its own attempts.
                tempConnection.Disconnect()

                ' The wait cursor set here is reset in RunWorkerCompleted. When RunWorkerAsync is
                ' called from the UI thread, BackgroundWorker raises RunWorkerCompleted on that
                ' thread, so touching cntrlParent and showing dialogs there is allowed.
                cntrlParent.Cursor = Cursors.WaitCursor

                Dim waitedBGWorker As New BackgroundWorker
                AddHandler waitedBGWorker.DoWork, Sub()
                                                      success = TryConnectAfterRestart(tempConnection)
                                                  End Sub
                AddHandler waitedBGWorker.RunWorkerCompleted, Sub()

                                                                  cntrlParent.Cursor = Cursors.Default

                                                                  If success Then
                                                                      KMain.MessageDialog.ShowDialog("K-NET™ ID set successfully", False)
                                                                  Else
                                                                      KMain.MessageDialog.ShowDialog("Cannot reconnect after restart" & System.Environment.NewLine & "Try physical reset", False)
                                                                  End If

                                                              End Sub

                waitedBGWorker.RunWorkerAsync()

            Else
                KMain.MessageDialog.ShowDialog("Failed to set K-NET™ ID", False)
                tempConnection.Disconnect()
                Exit Sub
            End If
        Catch
            tempConnection.Disconnect()
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Polls the restarting device for 21 rounds (i from 0 to 20). Each round waits one second,
    ''' connects and sends the protocol handshake. A connect or send exception is swallowed and
    ''' leaves replymesg empty, so that round counts as no answer. Returns True at the first reply
    ''' containing OK. The connection is closed on both the success and the timeout path. When the
    ''' device never answers, the call blocks for at least 21 seconds, so it runs on a worker
    ''' thread.
    ''' </summary>
    Function TryConnectAfterRestart(ByVal tempConnection As Connection) As Boolean
        TryConnectAfterRestart = False

        tempConnection.Disconnect()

        For i As Integer = 0 To 20
            Thread.Sleep(1000)
            Dim replymesg As String = String.Empty
            Try
                tempConnection.Connect()
                replymesg = tempConnection.SendWaitResponse(tempConnection.protocol.handshake)
            Catch ex As Exception
            End Try

            If replymesg.Contains("OK") Then
                TryConnectAfterRestart = True
                Exit For
            Else
                tempConnection.Disconnect()
            End If
        Next
        tempConnection.Disconnect()
    End Function



    ''' <summary>
    ''' Maps up to three buttons. Each switch value is zero-based and is sent one-based, so switch1
    ''' = 0 sends "#MAP-BTN 1,1" followed by a CR. A negative value skips that button. Each mapped
    ''' button gets its own dialog, so up to three dialogs can appear in turn.
    ''' </summary>
    Sub SetRC3TBU(ByVal tempConnection As Connection, ByVal switch1 As Integer, ByVal switch2 As Integer, ByVal switch3 As Integer)
        Dim CMD1 As String = "#MAP-BTN 1," & (switch1 + 1).ToString & vbCr

        Dim CMD2 As String = "#MAP-BTN 2," & (switch2 + 1).ToString & vbCr

        Dim CMD3 As String = "#MAP-BTN 3," & (switch3 + 1).ToString & vbCr

        Dim reply As String
        Try
            If switch1 >= 0 Then
                reply = tempConnection.SendWaitResponse(CMD1)
                ' Success means the reply echoes the command without its leading # (Substring(1)),
                ' including the trailing CR. For example, the reply must contain "MAP-BTN 1,1"
                ' followed by a CR.
                If reply.Contains(CMD1.Substring(1)) Then
                    KMain.MessageDialog.ShowDialog("Button 1 set successfully", False)
                Else
                    KMain.MessageDialog.ShowDialog("Failed to set Button 1", False)
                End If
            End If

            If switch2 >= 0 Then
                reply = tempConnection.SendWaitResponse(CMD2)
                If reply.Contains(CMD2.Substring(1)) Then
                    KMain.MessageDialog.ShowDialog("Button 2 set successfully", False)
                Else
                    KMain.MessageDialog.ShowDialog("Failed to set Button 2", False)
                End If
            End If

            If switch3 >= 0 Then
                reply = tempConnection.SendWaitResponse(CMD3)
                If reply.Contains(CMD3.Substring(1)) Then
                    KMain.MessageDialog.ShowDialog("Button 3 set successfully", False)
                Else
                    KMain.MessageDialog.ShowDialog("Failed to set Button 3", False)
                End If
            End If
        Catch
            KMain.MessageDialog.ShowDialog("Failed to set RC-3TBU buttons", False)
        End Try
    End Sub

    ''' <summary>
    ''' Asks the device for its model and compares the answer with _model. The second
    ''' space-separated word of the reply is cut at the first ~ and then at the first CR. For
    ''' example, "~01@MODEL X-1" followed by a CR gives "X-1". CompareTo is case-sensitive. A reply
    ''' without a space skips the If block, and the function returns its default, False.
    ''' </summary>
    Function CheckModelForKnetIDSet(ByVal currentConnection As Connection, ByVal _model As String) As Boolean
        Dim Command As String = "#MODEL?" & vbCr
        Try
            Dim tempResult = currentConnection.SendWaitResponse(Command, "MODEL")
            ' An "ERR 002" reply counts as a mismatch rather than an error.
            If tempResult.Contains("ERR 002") Then Return False

            Dim words() As String = tempResult.Split(Chr(32))
            If words.Length > 1 Then
                words = words(1).Split(Chr(126))
                words = words(0).Split(Chr(13))
                If _model.CompareTo(words(0)) = 0 Then
                    Return True
                Else
                    Return False
                End If
            End If
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends the reset commands without reading any reply. With resetslaves, the four prefixed
    ''' resets for addresses 02 to 05 go first, then the plain #RESET for the device on this
    ''' connection, so the connected unit restarts last. Returns True when every send finishes
    ''' without an exception; it does not confirm that a restart happened.
    ''' </summary>
    Function RestartDevice(ByVal currentConnection As Connection, Optional ByVal resetslaves As Boolean = False) As Boolean
        Dim SR As String = "#RESET" & Chr(13)
        Dim data As Byte()

        'Check if the button is clicked for resetting the slaves of a controlmodule or just resetting its master
        Dim SR_slave_02 As String = "#02@RESET" & Chr(13)
        Dim SR_slave_03 As String = "#03@RESET" & Chr(13)
        Dim SR_slave_04 As String = "#04@RESET" & Chr(13)
        Dim SR_slave_05 As String = "#05@RESET" & Chr(13)

        data = Encoding.ASCII.GetBytes(SR)
        Dim reply_message() As Byte = New Byte() {}
        'For masters or Boards with one device attached, the device simply restart the active device.

        Try
            If resetslaves Then
                currentConnection.Send(Encoding.ASCII.GetBytes(SR_slave_02)) ' Reset 02@
                currentConnection.Send(Encoding.ASCII.GetBytes(SR_slave_03)) ' Reset 03@
                currentConnection.Send(Encoding.ASCII.GetBytes(SR_slave_04)) ' Reset 04@
                currentConnection.Send(Encoding.ASCII.GetBytes(SR_slave_05)) ' Reset 05@
            End If
            currentConnection.Send(SR) 'Reset active device
            Return True

        Catch
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Downloads projectFile.kpr from the device's web server and unzips it into
    ''' WorkingDirectory\Temp. It reads the original project name from info.txt and copies the
    ''' downloaded archive under that name inside Temp. Returns the path of that copy, or an empty
    ''' string after a dialog on any failure. progressBar1 advances by up to five steps across the
    ''' stages.
    ''' </summary>
    Function ReadConfiguration(ByVal currentConnection As Connection,
                                 ByVal ip As String, ByVal WorkingDirectory As String,
                                  ByVal GLTelvilorFilesFolder As String, ByVal progressBar1 As ProgressBar) As String
        ' GLTelvilorFilesFolder is joined with no separator here and in DownloadFile, so both
        ' build the same path only if it ends with a backslash.
        Dim deviceProjectFile = GLTelvilorFilesFolder & "TempDownloading\projectFile.kpr"
        Dim KPRFile As String


        Dim ExtractFolder As String = WorkingDirectory & "\Temp"

        Try
            If progressBar1.Value < progressBar1.Maximum Then
                progressBar1.Increment(1)
            End If

            If Not DownloadFile("http://" & ip.Trim & "/projectFile.kpr", GLTelvilorFilesFolder) Then
                KMain.MessageDialog.ShowDialog("Failed on reading configuration file from device : file corrupted or no file is loaded.", False)
                Return String.Empty
            End If

            'saving the downloaded kpr file
            progressBar1.Increment(2)
            Try
                ' Removes the previous extraction so stale files cannot mix with this archive. A
                ' failure, such as the folder not existing yet, is ignored.
                Directory.Delete(ExtractFolder, True)
            Catch ex As Exception
            End Try
            Directory.CreateDirectory(ExtractFolder)
            ' The .kpr file is a zip archive, as it is in SaveProjectKPR.
            SimpleUnzip.UnzipDirectory(deviceProjectFile, ExtractFolder)
            If progressBar1.Value < progressBar1.Maximum Then
                progressBar1.Increment(1)
            End If

            'here we should read the info.txt file to get project path
            Dim info As String = File.ReadAllText(ExtractFolder & "\info.txt")
            ' info.txt holds ProjectName=<name>, as written by SaveProjectKPR, so element 1 is the
            ' name: "ProjectName=room.kpr" gives "room.kpr". If there is no = the index throws,
            ' and the outer Catch reports the failure.
            Dim InfoTable() As String = info.Split(CType("=", Char))
            KPRFile = InfoTable(1)
            ' Both paths are made absolute, and the root gets a trailing separator. A name such as
            ' "..\x.kpr", or an absolute path that resolves outside Temp, fails StartsWith and
            ' throws into the Catch below. The trailing separator also stops a sibling folder such
            ' as "Temp2" from matching.
            Dim extractRoot As String = Path.GetFullPath(ExtractFolder).TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
            Dim targetPath As String = Path.GetFullPath(ExtractFolder & "\" & KPRFile)
            If Not targetPath.StartsWith(extractRoot, StringComparison.OrdinalIgnoreCase) Then
                Throw New IOException("Invalid project file name.")
            End If
            ' The whole downloaded archive, not an extracted entry, is stored under the project's
            ' name and overwrites any file already there.
            File.Copy(deviceProjectFile, ExtractFolder & "\" & KPRFile, True)
            deviceProjectFile = ExtractFolder & "\" & KPRFile

            If progressBar1.Value < progressBar1.Maximum Then
                progressBar1.Increment(1)
            End If

            Return deviceProjectFile

        Catch
            KMain.MessageDialog.ShowDialog("Failed on reading configuration file from device.", False)
            Return String.Empty
        End Try


    End Function

    ''' <summary>
    ''' Reads the HTTP response body into one buffer and writes it to
    ''' TempDownloading\projectFile.kpr under GLTelvilorFilesFolder. The buffer has 10,000,001
    ''' elements because a VB array bound is the last index. Reading stops when the stream ends or
    ''' the buffer is full, so at most that many bytes are saved. Any exception, including the
    ''' WebException that GetResponse raises for an error status, shows its message and returns
    ''' False.
    ''' </summary>
    Public Function DownloadFile(ByVal url As String, ByVal GLTelvilorFilesFolder As String) As Boolean
        Try
            Dim request As HttpWebRequest = CType(WebRequest.Create(url), HttpWebRequest)
            Using response As HttpWebResponse = CType(request.GetResponse(), HttpWebResponse)
            Using stream As Stream = response.GetResponseStream()
            Dim buffer(10 * 1000 * 1000) As Byte
            Dim chunkSize As Integer = buffer.Length
            Dim bytesReceived As Integer = 0
            Dim chunk As Integer
            Dim contentLength As Long = CType(response.ContentLength, Long)
            Dim percentageReceived As Double = 0
            Dim lastPercentageReported As Integer = 0

            percentageReceived = bytesReceived * 100 / contentLength

            While (chunkSize > 0)
                ' Each Read writes at offset bytesReceived and asks only for the space still left
                ' (chunkSize), so chunks never overwrite each other.
                chunk = stream.Read(buffer, bytesReceived, chunkSize)
                If (chunk = 0) Then
                    Exit While
                End If
                bytesReceived += chunk
                chunkSize -= chunk

                If bytesReceived - lastPercentageReported > 1000 Then
                    lastPercentageReported = bytesReceived
                    percentageReceived = bytesReceived * 100 / contentLength

                End If

            End While

            percentageReceived = bytesReceived * 100 / contentLength
            stream.Close()
            Directory.CreateDirectory(GLTelvilorFilesFolder & "\TempDownloading")
            ' Shrinks the buffer to the bytes actually read, so the file gets no trailing zeros.
            Array.Resize(buffer, bytesReceived)
            File.WriteAllBytes(GLTelvilorFilesFolder & "TempDownloading\projectFile.kpr", buffer)
            End Using
            End Using

        Catch ex As Exception
            KMain.MessageDialog.ShowDialog(ex.Message, False)
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Sends "#KNET-FUNC 1" when there is at least one control module and the first module's device
    ''' slave type is anything other than NoKNETFuncSlaveOnly. Otherwise, including when there are
    ''' no modules, it sends "#KNET-FUNC 0". Only ControlModules(0) is checked. Returns True only
    ''' for a reply containing OK; an exception gives False.
    ''' </summary>
    Function SetKnetFunc(ByVal currentConnection As Connection, ByVal ActiveMasterController As MasterController) As Boolean
        Dim _command As String = "#KNET-FUNC 0" & vbCr

        If ActiveMasterController.ControlModules.Count > 0 Then
            If ActiveMasterController.ControlModules(0).ControlDevice.SlaveType <> ControlDevice.DeviceSlaveType.NoKNETFuncSlaveOnly Then
                _command = "#KNET-FUNC 1" & vbCr
            End If
        End If

        Try
            Dim res As String = currentConnection.SendWaitResponse(_command)
            If res.Contains("OK") Then
                Return True
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Copies each configured EDID file into _configPath and appends the copied path to filenames,
    ''' which is how these files reach the KPT. Slots 0 to NumEDID - 1 are read, so EDIDFiles needs
    ''' at least NumEDID entries; an out-of-range index comes before the Try and reaches the caller.
    ''' Empty slots are skipped silently. A missing file or failed copy shows a dialog and moves on
    ''' to the next slot.
    ''' </summary>
    Function SaveEDIDFiles(ByVal ActiveMasterController As MasterController,
                           ByVal _configPath As String, ByVal filenames As List(Of String)) As Boolean

        If ActiveMasterController.ControlDevice.NumEDID = 0 Then
            Return True
        End If

        For i As Integer = 0 To ActiveMasterController.ControlDevice.NumEDID - 1


            If Not String.IsNullOrEmpty(ActiveMasterController.EDIDFiles(i)) Then
                Try
                    If File.Exists(ActiveMasterController.EDIDFiles(i)) Then
                        ' The target is _configPath followed directly by the file name, with
                        ' no separator added. Copy overwrites an existing target.
                        File.Copy(ActiveMasterController.EDIDFiles(i), _configPath & Path.GetFileName(ActiveMasterController.EDIDFiles(i)), True)
                        filenames.Add(_configPath & Path.GetFileName(ActiveMasterController.EDIDFiles(i)))
                        Continue For
                    Else
                        KMain.MessageDialog.ShowDialog("EDID file not found: " & ActiveMasterController.EDIDFiles(i), False)
                    End If

                Catch ex As Exception
                    KMain.MessageDialog.ShowDialog("Failed saving EDID file: " & ActiveMasterController.EDIDFiles(i), False)
                End Try
            End If

        Next

    End Function

    ''' <summary>
    ''' owHasGL was used to deal with the variable tie input generation for non xcp mode masters
    ''' However the current controller does not allow user to use variables/tie inputs without the GL so this parameter was not used (always = frue) and was removed
    ''' </summary>
    ''' <param name="currentConnection"></param>
    ''' <param name="ActiveMasterController"></param>
    ''' <param name="WorkingDirectory"></param>
    ''' <param name="KnetSetFile"></param>
    ''' <param name="TelvilorConfForGL"></param>
    ''' <param name="currentProjectFile"></param>
    ''' <param name="updatectl"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function SendConfigurationFiles(ByVal currentConnection As Connection, ByVal ActiveMasterController As MasterController, ByVal WorkingDirectory As String, ByVal KnetSetFile As StringBuilder, ByVal TelvilorConfForGL As StringBuilder, ByVal currentProjectFile As String, ByVal updatectl As kUpload.KUpdateControlBasic) As Boolean
        ' Packs the configuration with CreateProjectKPT. If the resulting file exists, it hands
        ' that file and the connection to the upload control and calls initUpload. True is
        ' returned right after initUpload, and no upload result is checked here.
        Dim ProjectKPTFile = CreateProjectKPT(ActiveMasterController, WorkingDirectory, KnetSetFile, TelvilorConfForGL, currentProjectFile)

        ' CreateProjectKPT returns an empty string on failure and Nothing when the user cancels a
        ' warning; IsNullOrEmpty catches both cases.
        If String.IsNullOrEmpty(ProjectKPTFile) Then
            ''Failed but something was able to be generated
            Return False
        End If

        Dim filename As String = WorkingDirectory & "\" & Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        If Not File.Exists(ProjectKPTFile) Then
            KMain.MessageDialog.ShowDialog("Write configuration generating kpt file process failed.", False)
            Return False
        End If

        ' The control is reset and shown first, then given the file and connection, and initUpload
        ' runs last. KnetID is fixed at 1.
        updatectl.initControl(True)
        updatectl.Visible = True
        updatectl.BringToFront()
        updatectl.KnetIDEnabled = True
        updatectl.KnetID = 1
        updatectl.SetFile(ProjectKPTFile)
        updatectl.SetConnection(currentConnection)
        updatectl.initUpload()
        Return True
    End Function

    'for transfer new version purposes encapsulate CreateProjectKPT in module to be used in dialog
    Public Function CreateProjectKPT(ByVal ActiveMasterController As MasterController, ByVal WorkingDirectory As String, ByVal KnetSetFile As StringBuilder, ByVal TelvilorConfForGL As StringBuilder,
                                      ByVal currentProjectFile As String) As String
        Dim GLTelvilorFilesFolder As String = String.Empty
        Dim ProjectKPTFileName As String = String.Empty

        ' The generation folder is WorkingDirectory plus the assembly name with anything after its
        ' last dot removed, so an assembly named "Rel.Tool" gives WorkingDirectory\Rel. The folder
        ' is created if missing.
        GLTelvilorFilesFolder = WorkingDirectory & "\" & Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        If Not Directory.Exists(GLTelvilorFilesFolder) Then
            Directory.CreateDirectory(GLTelvilorFilesFolder)
        End If
        ' Collects every path to pack. The order of addition becomes the order of the arrays
        ' KptCreator passes to packetCreator.
        Dim FilesToCreateKPT As New List(Of String)

        'Generating all files for KPT and WebFiles (Uses ScriptFileGenerator)

        Dim ksc As New KScript(ActiveMasterController, GLTelvilorFilesFolder, True)


        ' Files are generated in this order: port definitions, the GL configuration builder taken
        ' from ksc, the main script, the scheduler, the project archive, an optional knetSet.ini,
        ' the web files and the EDID files. Any exception here shows the error and returns an
        ' empty string, so no package is built from a partial list.
        Try

            'Add "port_def.ini" and sub-"Id_def.ini" ports definitions  files
            FilesToCreateKPT.AddRange(ksc.ProducePortDefIniFile())
            ' TelvilorConfForGL is ByVal, so this replaces only the local reference; the
            ' caller's builder is not changed by the reassignment.
            TelvilorConfForGL = ksc.GetTelvilorConfforGL
            'Add Main ksc file
            FilesToCreateKPT.Add(ksc.ProduceMainKscFile)
            'Add scheduler file
            FilesToCreateKPT.Add(ksc.ProduceSchedulerIniFile(WorkingDirectory))
            'collecting the generated protected project file versus the work file
            FilesToCreateKPT.Add(SaveProjectKPR(GLTelvilorFilesFolder, currentProjectFile))
            ' Add knetset file if required
            If KnetSetFile.Length > 0 Then

                Dim knetset = GLTelvilorFilesFolder & "\\knetSet.ini"
                File.WriteAllText(knetset, KnetSetFile.ToString)
                FilesToCreateKPT.Add(knetset)

            End If

            'make telvilor conf file accessible to gl
            GeneratingWebFiles(KnetSetFile, TelvilorConfForGL, ActiveMasterController, WorkingDirectory, currentProjectFile, FilesToCreateKPT)

            ' Add EDID files
            SaveEDIDFiles(ActiveMasterController, GLTelvilorFilesFolder, FilesToCreateKPT)

        Catch ex As Exception
            KMain.MessageDialog.ShowDialog("Write configuration", "Write configuration generating files process failed." & vbCr & vbCr & "Error details :" & vbCr & ex.Message, 4, False)
            Return String.Empty
        End Try


        Try
            ' The name is <model>-Configuration-<abbreviated month><two-digit day>.kpt, so two
            ' builds of the same model on the same day use the same file name.
            ProjectKPTFileName = GLTelvilorFilesFolder & "\" & ActiveMasterController.ControlDevice.Model & "-" & "Configuration-" & Now.ToString("MMMdd") & ".kpt"
            ' KptCreator reads each listed file's CRC while it is constructed, before CreateKPT
            ' writes the package.
            Dim File As New KptCreator(FilesToCreateKPT, ActiveMasterController.ControlDevice.Model)
            File.CreateKPT(ProjectKPTFileName)

        Catch ex As Exception
            KMain.MessageDialog.ShowDialog("Write configuration", "Write configuration generating kpt file process failed." &
                                     vbCr & vbCr & "Error details :" & vbCr & ex.Message, 4, False)
            Return String.Empty
        End Try


        ' Two separate warnings follow: one for script commands missing from the driver, one for
        ' monitor events without replies. Each lists its items one per line; the Count check
        ' guarantees the non-empty list that Aggregate without a seed needs. Cancel on either
        ' warning sets the result to Nothing, which callers treat as failure, although the .kpt
        ' file already written stays on disk.
        If ksc.CommandNotInDriverList IsNot Nothing AndAlso ksc.CommandNotInDriverList.Count > 0 Then
            Dim res As DialogResult = KMain.MessageDialog.ShowDialog("Write configuration", "Write configuration generating kpt file process performed partially." & _
                   vbCr & vbCr & "Error details :" & vbCr & ksc.CommandNotInDriverList.Aggregate(Function(current, item) current & vbCr & item) & vbCr & vbCr & _
                   "Continue sync to device?", 6 + ksc.CommandNotInDriverList.Count, True)
            If res = DialogResult.Cancel Then
                ProjectKPTFileName = Nothing
            End If
        End If

        Dim MissingReplies As List(Of String) = ActiveMasterController.GetMonitorEventMissingReplies
        If MissingReplies.Count > 0 Then
            Dim res As DialogResult = KMain.MessageDialog.ShowDialog("Write configuration", "Write configuration generating kpt file process performed partially. Replies are missing in the in Driver." & _
                   vbCr & vbCr & "Details :" & vbCr & MissingReplies.Aggregate(Function(current, item) current & vbCr & item) & vbCr & vbCr & _
                   "Continue sync to device?", 6 + MissingReplies.Count, True)
            If res = DialogResult.Cancel Then
                ProjectKPTFileName = Nothing
            End If
        End If

        Return ProjectKPTFileName

    End Function

    Function SaveProjectKPR(ByVal GLTelvilorFilesFolder As String, ByVal currentProjectFile As String) As String
        Dim deviceProjectFileName As String = GLTelvilorFilesFolder & "\\projectFile.kpr"
        Dim ExtractFolder As String = GLTelvilorFilesFolder & "Temp"

        'save also the kpr file with the right name and take into acount the unlocked device
        File.Copy(currentProjectFile, deviceProjectFileName, True)

        '=======================generate the zip file for saving attemps===============
        'save the current Project name in kpr
        Try
            Directory.Delete(ExtractFolder, True)
        Catch ex As Exception
        End Try
        If Not Directory.Exists(ExtractFolder) Then Directory.CreateDirectory(ExtractFolder)
        SimpleUnzip.UnzipDirectory(deviceProjectFileName, ExtractFolder)

        Dim CurrProjectNameWithPath As String = currentProjectFile
        Dim splitProjTable() As String
        Dim CurrProjectName As String
        currentProjectFile = CurrProjectNameWithPath
        splitProjTable = CurrProjectNameWithPath.Split("\"c, "/"c)
        ' The name is the text after the last separator, so "C:\p\room.kpr" gives "room.kpr".
        CurrProjectName = splitProjTable(splitProjTable.Length - 1)
        File.WriteAllText(ExtractFolder & "\" & "info.txt", "ProjectName=" & CurrProjectName)

        ' Writes the folder, info.txt included, back to the same archive path that was unpacked.
        SimpleUnzip.ZipDirectory(ExtractFolder, deviceProjectFileName)

        SaveProjectKPR = deviceProjectFileName
    End Function

    ''' <summary>
    ''' Sends the PC clock as "#Time &lt;short day&gt;, dd.MM.yyyy, HH:mm:ss" followed by a newline;
    ''' the day name comes from ScheduleTask. It waits 500 ms after the reply, then returns True
    ''' only for a reply containing OK. Exceptions are not caught and reach the caller.
    ''' </summary>
    Public Function SetTime(ByVal currentConnection As Connection) As Boolean
        'add time sync
        Dim SR As Byte()
        Dim reply_message() As Byte = New Byte() {}
        Dim reply As String
        Dim svdNow As String = Now.ToString("dd.MM.yyyy, HH:mm:ss")

        SR = Encoding.ASCII.GetBytes("#Time " & ScheduleTask.GetInstance().GetShortDayOfTheWeekString(Now.DayOfWeek) & ", " & svdNow & vbNewLine)
        reply = currentConnection.SendWaitResponse(SR)
        System.Threading.Thread.Sleep(500)
        If reply.Contains("OK") Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Stops the device, then formats it. If the first #STOP reply lacks OK, it waits one second
    ''' and tries #STOP once more; a second failure returns False without formatting. The format
    ''' command is sent with the 45 argument only after a first-try stop; after the retry it goes
    ''' through the byte overload without that argument. True needs the format reply to contain OK.
    ''' Exceptions are not caught.
    ''' </summary>
    Public Function DeviceFormat(ByVal currentConnection As Connection) As Boolean
        Dim SRFormat As Byte()
        Dim SR As Byte()
        Dim reply_message() As Byte = New Byte() {}
        Dim reply As String

        SR = Encoding.ASCII.GetBytes("#STOP" & vbCr)
        SRFormat = Encoding.ASCII.GetBytes("#FORMAT" & vbCr)
        reply = currentConnection.SendWaitResponse(SR)

        If reply.Contains("OK") Then
            reply = currentConnection.SendWaitResponse("#FORMAT" & vbCr, 45) 'Says: Format the refresh specifics, Waiting for reply (specific 45 sec : DEVICE_CHECK_STATUS_TIMEOUT)
        Else
            Thread.Sleep(1000)
            reply = currentConnection.SendWaitResponse(SR)
            If reply.Contains("OK") Then
                reply = currentConnection.SendWaitResponse(SRFormat)
            Else
                Return False
            End If
        End If
        If Not reply.Contains("OK") Then
            Return False
        End If
        Return True

    End Function
    ''' <summary>
    ''' Always writes TelvilorConf.ini and adds it to filelist. WebAccess files are added only
    ''' when the device has Ethernet, web settings are enabled and generation succeeds.
    ''' </summary>
    Function GeneratingWebFiles(ByRef KnetSetFile As StringBuilder, ByRef TelvilorConfForGL As StringBuilder, ByVal _activeMasterController As MasterController, ByVal WorkingDirectory As String, ByVal currentProjectFile As String, filelist As List(Of String)) As Boolean

        'This function is for translation of the procedure of : ksc.ProduceTelvilorConfforGL(typeOfKeyThroughRS232, WorkingDirectory)"

        '----------------------------------------------------Configuration file for web preview----------------------------------------------------------------
        'GL generation
        Dim GLTelvilorFilesFolder As String = WorkingDirectory & "\GL\TelvilorFiles\"
        Dim Kramerconfig As String = WorkingDirectory & "\GL\TelvilorFiles\TelvilorConf.ini"
        Dim WebAccess As String = WorkingDirectory & "\GL\WebAccess"

        ' This fills TelvilorConfForGL, which is the builder that CreateProjectKPT took from ksc,
        ' and its text is then written to TelvilorConf.ini. File.WriteAllText does not create
        ' folders, so WorkingDirectory\GL\TelvilorFiles has to exist by this point.
        WebMethods.GenerateTelvilorConfFileForGlobalLogic(TelvilorConfForGL, _activeMasterController, WorkingDirectory, GLTelvilorFilesFolder, WebAccess)

        File.WriteAllText(Kramerconfig, TelvilorConfForGL.ToString)
        ' The configuration file is added before the web step, so it stays in filelist even when
        ' web generation fails below and adds no web files.
        filelist.Add(Kramerconfig)

        If _activeMasterController.ControlDevice.HasEthernet And _activeMasterController.DeviceWebSettings.Enabled Then 'Generate web file from the template

            If Not WebMethods.WebGeneratorprocess(WorkingDirectory) Then
                KMain.MessageDialog.ShowDialog("Failed on Web Generator process,please restart the device.", False)
                Return False
            End If

            Dim filepath As String
            ' Each file directly inside WebAccess is added. Subfolders are not included, because
            ' GetFiles without a search option looks only at the top directory.
            For Each filepath In Directory.GetFiles(WebAccess)
                filelist.Add(WebAccess & "\" & Path.GetFileName(filepath))
            Next
        End If

        Return True
    End Function
End Module
