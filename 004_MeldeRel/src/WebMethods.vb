' Builds INI-style configuration text for a master controller and its slave modules, then runs a
' web access generator over a TelvilorConf.ini file. DeviceWebSettings holds per-controller web
' page options with defaults, and GetLangString turns its language into a culture code.
' GenerateTelvilorConfFileForGlobalLogic builds the master, port, slave, macro, web page, working
' directory and time sections as separate strings and joins them. When the controller has no
' settings object, it fills in defaults through WebSettingsInit. WebGeneratorprocess reports a
' failed generation in an error dialog and returns a success flag.
Imports Telvilor.WebGenerator
Imports System.Text
Imports System.Security.Cryptography
Imports System.IO

Public Module WebMethods

''' <summary>
''' Web page options kept per master controller. A new instance starts with English, "Room 1", a
''' week starting Monday, an empty logo path and keypad slave model RC-63.
''' GenerateTelvilorConfFileForGlobalLogic reads these into the [Web_Page_Settings] and
''' [Time_Settings] sections.
''' </summary>
Public Class DeviceWebSettings
    Private _enabled As Boolean = True
    Private _syncTime As Boolean = False
    Private _language As Globals.Language = Globals.Language.English
    Private _logoFilePath As String = ""
    Private _logoURL As String = "http://www.vendor.example"
    Private _roomName As String = "Room 1"
    Private _colorSchem As String = "DEFAULT"
    Private _keypadSlaveModelName As String = "RC-63"
    Private _weekStart As String = "Monday"

    ''' <summary>
    ''' Written as NTP_SYNC_SUPPORT = TRUE or FALSE in the [Time_Settings] section.
    ''' </summary>
    Public Property SyncTime() As Boolean
        Get
            Return _syncTime
        End Get
        Set(ByVal value As Boolean)
            _syncTime = value
        End Set
    End Property

    Public Property Enabled() As Boolean
        Get
            Return _enabled
        End Get
        Set(ByVal value As Boolean)
            _enabled = value
        End Set
    End Property
    Public Property KeypadSlaveModelName() As String
        Get
            Return _keypadSlaveModelName
        End Get
        Set(ByVal value As String)
            _keypadSlaveModelName = value
        End Set
    End Property

    Public Property WeekStart() As String
        Get
            Return _weekStart
        End Get
        Set(ByVal value As String)
            _weekStart = value
        End Set
    End Property

    Public Property Language() As Globals.Language
        Get
            Return _language
        End Get
        Set(ByVal value As Globals.Language)
            _language = value
        End Set
    End Property

    ''' <summary>
    ''' Holds a full file path. When no file exists at that path, the generator saves the embedded
    ''' logo and writes that path instead.
    ''' </summary>
    Public Property LogoFileName() As String
        Get
            Return _logoFilePath
        End Get
        Set(ByVal value As String)
            _logoFilePath = value
        End Set
    End Property

    Public Property RoomName() As String
        Get
            Return _roomName
        End Get
        Set(ByVal value As String)
            _roomName = value
        End Set
    End Property

    Public Property LogoURL() As String
        Get
            Return _logoURL
        End Get
        Set(ByVal value As String)
            _logoURL = value
        End Set
    End Property

    ''' <summary>
    ''' Maps the language to the culture code written after "Language=" in the web page section; for
    ''' example, Portuguese gives "pt-BR". A language not listed here yields an empty string, so the
    ''' line becomes just "Language=".
    ''' </summary>
    Public Function GetLangString() As String
        Select Case _language
            Case Globals.Language.English
                Return "en-US"
            Case Globals.Language.French
                Return "fr-FR"
            Case Globals.Language.German
                Return "de-DE"
            Case Globals.Language.Spanish
                Return "es-ES"
            Case Globals.Language.Portuguese
                Return "pt-BR"
            Case Globals.Language.Russian
                Return "ru-RU"
            Case Globals.Language.Japanese
                Return "ja-JP"
            Case Globals.Language.Italian
                Return "it-IT"
            Case Globals.Language.Chinese
                Return "zh-CHS"
            Case Else
                Return [String].Empty
        End Select
    End Function
End Class

''' <summary>
''' Builds the full configuration text for the active master controller, its keypads, macros and web
''' settings, and hands it back through TelvilorConfForGL.
''' </summary>
Public Sub GenerateTelvilorConfFileForGlobalLogic(ByRef TelvilorConfForGL As StringBuilder, ByVal ActiveMasterController As MasterController, ByVal workingDirectory As String, ByVal GLTelvilorFilesFolder As String, ByVal WebAccessFolderPath As String)
    'Reqirement 1
    Dim telvilorConfStr As New StringBuilder
    ' The leading line break puts a blank line between this section and whatever precedes it in
    ' the output.
    Dim MasterStr = vbCrLf & "[Master_Settings:1]" & vbCrLf
    MasterStr &= "Model Name=" & ActiveMasterController.ControlDevice.Model.Trim() & vbCrLf
    MasterStr &= "IP Address=" & ActiveMasterController.MasterIP.Trim().Replace("..", ".0.") & vbCrLf
    MasterStr &= "Port=" & ActiveMasterController.MasterPort.Trim() & vbCrLf
    MasterStr &= "Description=" & ActiveMasterController.Description & vbCrLf
    ' Points at the device XML in the working directory's Devices folder. The check below creates
    ' that file from the device's own XML when it is absent, so the written path exists.
    MasterStr &= "ConfigurationfilePath=" & workingDirectory & "\Devices\" & ActiveMasterController.ControlDevice.FileName & vbCrLf

    'making sure the device type exists in the folder
    If Not System.IO.File.Exists(workingDirectory & "\Devices\" & ActiveMasterController.ControlDevice.FileName) Then
        ControlDevice.CreateXml(workingDirectory & "\Devices\" & ActiveMasterController.ControlDevice.FileName, ActiveMasterController.ControlDevice.DeviceXml)
    End If

    'Requirement 2
    '[Master_Buttons:x]
    'Button Label$x=ButtonLabel?
    'Input Label$x=InputLabel?
    'Output Label$x=OutputLabel?
    'Example:
    'Button Label2=Video 1
    For Each button In ActiveMasterController.KeypadButtons
        ' Writes one line per keypad button, keyed by its index; for example, index 2 labelled
        ' Video 1 gives "Button Label2=Video 1".
        MasterStr &= "Button Label" & button.Index.ToString() & "=" & button.Label & vbCrLf
    Next

    'Requirement 7  
    Dim devicePortsStr = "" & vbCrLf & _
                        "[Device_Ports:1]" & vbCrLf

    For Each port In ActiveMasterController.Ports
        ' Only ADIO ports produce lines. The code is D (digital) or A (analog), followed by I
        ' (input) or O (output), so a digital input port with Id 3 gives "ADIO Mode 3 = DI".
        If TypeOf (port) Is AdioPort Then
            Dim adioPort = CType(port, AdioPort)
            Dim adioPortStr = "ADIO Mode "
            adioPortStr &= adioPort.PortAddress.Id.ToString()
            adioPortStr &= " = "
            adioPortStr += IIf(adioPort.Properties.Isdigital = True, "D", "A")
            adioPortStr += IIf(adioPort.Properties.IsInput = True, "I", "O")
            adioPortStr += vbCrLf
            MasterStr += adioPortStr
        End If
    Next

    'Requirement 12
    '[Time_Settings]
    'NTP_SYNC_SUPPORT=[TRUE,FALSE]
    Dim TimeSyncStr = "" & vbCrLf & _
                    "[Time_Settings]" & vbCrLf & _
                    "NTP_SYNC_SUPPORT = " & IIf(ActiveMasterController.DeviceWebSettings.SyncTime = True, "TRUE", "FALSE") & vbCrLf

    Dim webSettings As New DeviceWebSettings

    'check if webSettings are null and update
    If ActiveMasterController.DeviceWebSettings Is Nothing Then
        ' Replaces a missing settings object with defaults, so that the web page section below has
        ' values to read.
        WebSettingsInit(ActiveMasterController, GLTelvilorFilesFolder)
    End If

    'requirement 23
    '[Slave_Settings:x]
    'Desription x =?device name to be taken from properties pane
    'Input Label$x=InputLabel?
    'Requirement 8
    Dim slaveStr = "" & vbCrLf
    For Each controlModule In ActiveMasterController.ControlModules
        'requirement 25
        If controlModule.ControlDevice.SlaveType <> ControlDevice.DeviceSlaveType.IRInSlave Or controlModule.ControlDevice.SlaveType = ControlDevice.DeviceSlaveType.NoKNETFuncSlaveOnly Then
            ' Each slave's configuration path follows the same Devices folder pattern as the
            ' master's, and the same existence check creates a missing XML file.
            slaveStr += "[Slave_Settings:" & controlModule.ID.ToString() & "]" & vbCrLf & _
            "Model Name = " & controlModule.ControlDevice.Model & vbCrLf & _
            "Desription=" & controlModule.Description & vbCrLf & _
            "ConfigurationfilePath=" & workingDirectory & "\Devices\" & controlModule.ControlDevice.FileName & vbCrLf

            'making sure the device type exists in the folder
            If Not System.IO.File.Exists(workingDirectory & "\Devices\" & controlModule.ControlDevice.FileName) Then
                ControlDevice.CreateXml(workingDirectory & "\Devices\" & controlModule.ControlDevice.FileName, controlModule.ControlDevice.DeviceXml)
            End If

            ' Uses the same button line format as the master, scoped to this module's block.
            For Each button In controlModule.KeypadButtons
                slaveStr += "Button Label" & button.Index.ToString() & "=" & button.Label & vbCrLf
            Next

            'Requirement 22,24,9
            slaveStr += "[Device_Ports:" & controlModule.ID.ToString() & "]" & vbCrLf
            ' Uses the same D/A and I/O codes as the master ports, under a [Device_Ports:ID]
            ' header that carries the module's ID.
            For Each port In controlModule.Ports
                If TypeOf (port) Is AdioPort Then
                    Dim adioPort = CType(port, AdioPort)
                    Dim adioPortStr = "ADIO Mode "
                    adioPortStr &= adioPort.PortAddress.Id.ToString()
                    adioPortStr &= " = "
                    adioPortStr += IIf(adioPort.Properties.Isdigital = True, "D", "A")
                    adioPortStr += IIf(adioPort.Properties.IsInput = True, "I", "O")
                    adioPortStr += vbCrLf
                    slaveStr += adioPortStr
                End If
            Next
        End If
        '        Requirement 26
        'Macros are defined as shortcuts to our scheduler triggers. 
        'When performing these triggers in the keypads they will run the tasks that reside in those triggers. 
        'Therefore we will not define any task, just a trigger name and description (E.g. XPA 1000Volume 50%,....). 
        'These macros will be displayed in the keypad buttons in the order they appear in the config file for both keypads and master controllers. 
    Next

    Dim macroStr = "[Macros]" & vbCrLf
    Dim macroValue = ""
    Dim dailyTempMacroList As New List(Of String)
    ' Only schedule triggers with at least one action become macros. Each is written as
    ' "MacroName,Description" in trigger order, which the note above gives as the order keypads
    ' display them.
    For Each trigger In ActiveMasterController.Triggers.Triggers
        If trigger.Type = TriggerType.Schedule Then
            If trigger.GetActionList.Count > 0 Then
                Dim schTrigger = CType(trigger, ScheduleTrigger)
                dailyTempMacroList.Add(schTrigger.MacroName)
                macroValue &= schTrigger.MacroName & "," & schTrigger.Description & vbCrLf
            End If
        End If

    Next

    ' Temporary : adding "ALL_ON" and "ALL_OFF" macros in case no conditoned macros are defined
    If macroValue = "" Then
        ' With no qualifying trigger, the section still lists All_On and All_Off, one per line and
        ' with no description.
        macroValue = "All_On" & vbCrLf & _
                     "All_Off" & vbCrLf

    End If
    ' The extra line break leaves a blank line between the macro list and the next section.
    macroStr &= macroValue & vbCrLf
    ' Fallback settings use English and a logo path of "N/A". No file exists at that path, so the
    ' logo check below saves and uses the embedded logo.
    If ActiveMasterController.DeviceWebSettings Is Nothing Then
        Dim webSett As New DeviceWebSettings
        webSett.Language = Globals.Language.English
        webSett.LogoFileName = "N/A"
        ActiveMasterController.DeviceWebSettings = webSett
    End If

    ' A trailing backslash is appended to WebAccessFolderPath in the written path.
    Dim WorkingDirStr = "[Working_Directory_Folder]" & vbCrLf & _
                        "Path=" & WebAccessFolderPath & "\" & vbCrLf

    Dim langString = "Language=" & ActiveMasterController.DeviceWebSettings.GetLangString()
    Dim LogoFileName As String
    'Delivery Requirement - 12321
    If Not System.IO.File.Exists(ActiveMasterController.DeviceWebSettings.LogoFileName) Then
        Dim s As New MemoryStream()
        ' The embedded header_1 image is saved as TelvilorLogo.png directly after
        ' GLTelvilorFilesFolder, so the folder string needs its own trailing separator.
        ' Backslashes are swapped for the platform separator only for the save; the path written
        ' to the configuration keeps the original form.
        My.Resources.header_1.Save((GLTelvilorFilesFolder & "TelvilorLogo.png").Replace("\"c, Path.DirectorySeparatorChar))
        LogoFileName = "LogoFileName=" & GLTelvilorFilesFolder & "TelvilorLogo.png"
    Else
        LogoFileName = "LogoFileName=" & ActiveMasterController.DeviceWebSettings.LogoFileName
    End If

    Dim LogoURL As String
    ' An empty URL falls back to the vendor address; any other value is written unchanged.
    If ActiveMasterController.DeviceWebSettings.LogoURL <> "" Then
        LogoURL = "LogoURL=" & ActiveMasterController.DeviceWebSettings.LogoURL
    Else
        LogoURL = "LogoURL=http://www.vendor.example"
    End If

    Dim RoomName = "RoomName=" & ActiveMasterController.DeviceWebSettings.RoomName
    ' The week start is written exactly as stored, with no check against day names.
    Dim WeekStart = "FirstDayOfWeek=" & ActiveMasterController.DeviceWebSettings.WeekStart

    ' ColorScheme is always written as DEFAULT; the settings object is not consulted for it.
    Dim WebSettingsStr = "[Web_Page_Settings]" & vbCrLf & _
                            langString & vbCrLf & _
                            "ColorScheme=DEFAULT" & vbCrLf & _
                            LogoFileName & vbCrLf & _
                            LogoURL & vbCrLf & _
                            RoomName & vbCrLf & _
                            WeekStart & vbCrLf

    ' Section order in the output is master, device ports, slaves, the text already in
    ' TelvilorConfForGL, macros, web page settings, working directory and time sync. The caller's
    ' existing content is kept and placed before the macros.
    telvilorConfStr.Append(MasterStr & devicePortsStr & slaveStr & vbCrLf & TelvilorConfForGL.ToString() & macroStr & WebSettingsStr & vbCrLf & WorkingDirStr & TimeSyncStr)
    ' Because the parameter is ByRef, the caller's variable now refers to this new builder. The
    ' builder that was passed in is only read, and its contents are left as they were.
    TelvilorConfForGL = telvilorConfStr

End Sub

''' <summary>
''' Does nothing when the controller is Nothing. Otherwise it replaces any existing web settings
''' with defaults, with the logo path inside GLTelvilorFilesFolder.
''' </summary>
Public Sub WebSettingsInit(ByVal ActiveMasterController As MasterController, ByVal GLTelvilorFilesFolder As String)
    If ActiveMasterController Is Nothing Then
        Return
    End If
    ActiveMasterController.DeviceWebSettings = New DeviceWebSettings()
    ' This is the same path where GenerateTelvilorConfFileForGlobalLogic saves the embedded logo,
    ' so both refer to one file.
    ActiveMasterController.DeviceWebSettings.LogoFileName = GLTelvilorFilesFolder & "TelvilorLogo.png"
    ActiveMasterController.DeviceWebSettings.LogoURL = " http://www.vendor.example"
    ActiveMasterController.DeviceWebSettings.Language = Globals.Language.English
    ActiveMasterController.DeviceWebSettings.RoomName = "Room 1"
    ActiveMasterController.DeviceWebSettings.WeekStart = "Monday"
    ' Set to an empty string, unlike the class default of RC-63.
    ActiveMasterController.DeviceWebSettings.KeypadSlaveModelName = ""

End Sub

''' <summary>
''' Runs the web access generator over TelvilorConf.ini in mainDirectory\GL\TelvilorFiles. Returns
''' True when generation succeeds. On failure it shows the generator's description and the failing
''' file name in an error dialog and returns False.
''' </summary>
Public Function WebGeneratorprocess(ByVal mainDirectory As String) As Boolean
    Dim generator As New WebAccessGenerator
    Dim export As GenerationResult = generator.GenerateAndWrite(mainDirectory & "\GL\TelvilorFiles\TelvilorConf.ini", False)
    If export.isSuccessful = False Then
        ' For example, description X and file Y produce "'X' error occured at 'Y' file
        ' generation".
        Dim WebGeneratorErrStr As String = "'" & export.Description & "' error occured at '" & export.FileName & "' file generation"
        KMain.ErrorDialog.ShowDialog(WebGeneratorErrStr, True)
        Return False
    End If
    Return True
End Function
End Module
