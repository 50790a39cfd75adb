' A ControlDevice describes one device model taken from a DeviceXml description, built either by
' deserializing an XML file or by copying fields from an already loaded DeviceXml. It stores the
' panel and port arrays and works out most capabilities on demand. FrontPanel filters the panels
' by type, and the keypad, label, knob and LED flags and counts all walk that filtered list. Port
' queries turn a PortsInfo.PortType into a name through PortTypeName by index, then match port
' names against it. CanBeSameAs compares two devices front panel by front panel, and CreateXml
' writes a DeviceXml back to disk.
Imports System.Xml
Imports System.IO
Imports System.Xml.Serialization

Public Class ControlDevice
#Region "Enums"
    Public Enum DeviceProtocol
        KScript = 0
        KMacro = 1
        Unknown = 2
    End Enum
    Public Enum DeviceVolumeKnobType
        Unknown = 0
        None = 1
        Analog = 2
        Digital = 3
    End Enum
    ''' <summary>
    ''' KeypadLightActive treats FiveColors, NoColor and FullRGB as lit buttons.
    ''' KeypadLightFullColor accepts only FullRGB and FiveColors. CanButtonsBeSameAs compares these
    ''' values by position between two devices.
    ''' </summary>
    Public Enum DeviceRGBType
        Unknown = 0
        FullRGB = 1
        NoLight = 2
        NoColor = 3
        FiveColors = 4
        NoColorNoBlink = 5
    End Enum
    Public Enum DeviceGroupLabelsType
        Unknown = 0
        Plain = 1
        Backlit = 2
        Lcd = 3
    End Enum
    ''' <summary>
    ''' IsSlave and IsController classify these values. SlaveAndControl counts as both, and Unknown
    ''' counts as neither.
    ''' </summary>
    Public Enum DeviceSlaveType
        Unknown = 0
        SlaveOnly = 1
        ControlOnly = 2
        SlaveAndControl = 3
        ControlOnlyNoSlave = 4
        IRInSlave = 5
        VirtualDevice = 6
        NoKNETFuncSlaveOnly = 7
    End Enum
#End Region
    ''' <summary>
    ''' Indexed by the integer value of PortsInfo.PortType, so the order of these names must follow
    ''' that enum. Port names from the XML must equal these strings for PortCountByType, HasEthernet
    ''' and HasADIO to count them. The field is public and can be replaced, which is why HasADIO
    ''' checks its length first.
    ''' </summary>
    Public PortTypeName As String() = {"Unknown", "IR", "RS232", "RS485", "Relay", "Ethernet", "ADIO"}
    ''' <summary>
    ''' Two devices match when both have Panels unset, or when they have the same number of front
    ''' panels and each pair at the same index passes the button, knob and label checks. Panels are
    ''' paired by position, so the same panels in a different order can fail. If both have Panels
    ''' set but neither has a front panel, the loop never runs and the result is True.
    ''' </summary>
    Public Function CanBeSameAs(ByVal controlDeviceToCompare As ControlDevice) As Boolean
        ' And does not short-circuit, so FrontPanel is evaluated for both sides, and each
        ' evaluation builds a new list. FrontPanel is Nothing only when Panels is Nothing.
        If Me.FrontPanel Is Nothing And controlDeviceToCompare.FrontPanel Is Nothing Then
            Return True
        ElseIf (Me.FrontPanel Is Nothing And controlDeviceToCompare.FrontPanel IsNot Nothing) Or (Me.FrontPanel IsNot Nothing And controlDeviceToCompare.FrontPanel Is Nothing) Then
            Return False
        End If
        'Front Panels
        If Me.FrontPanel.Count <> controlDeviceToCompare.FrontPanel.Count Then
            Return False
        End If
        For i As Integer = 0 To Me.FrontPanel.Count - 1
            'Buttons
            If CanButtonsBeSameAs(Me.FrontPanel.Item(i).Buttons, controlDeviceToCompare.FrontPanel.Item(i).Buttons) = False Then
                Return False
            End If
            'Knobs
            If CanKnobsBeSameAs(Me.FrontPanel.Item(i).Knobs, controlDeviceToCompare.FrontPanel.Item(i).Knobs) = False Then
                Return False
            End If
            'Labels
            If CanLabelsBeSameAs(Me.FrontPanel.Item(i).Labels, controlDeviceToCompare.FrontPanel.Item(i).Labels) = False Then
                Return False
            End If
        Next
        Return True
    End Function
    ''' <summary>
    ''' Counts only configurable buttons on each side. A pair where neither side has any
    ''' configurable button fails, unlike the knob check. When the counts match, RGB types are
    ''' compared position by position. Example: [configurable FullRGB, fixed] against [configurable
    ''' NoLight, fixed] gives counts 1 and 1, but index 0 differs, so the result is False.
    ''' </summary>
    Private Function CanButtonsBeSameAs(ByVal buttons1 As DeviceXml.Panel.Button(), ByVal buttons2 As DeviceXml.Panel.Button()) As Boolean
        Dim countButtons1 As Integer = If((buttons1 Is Nothing) OrElse (buttons1.Length = 0), 0, buttons1.Where(Function(x) x.Configurable).Count)
        Dim countButtons2 As Integer = If((buttons2 Is Nothing) OrElse (buttons2.Length = 0), 0, buttons2.Where(Function(x) x.Configurable).Count)
        If countButtons1 = 0 And countButtons2 = 0 Then
            Return False
        End If
        If countButtons1 <> countButtons2 Then
            Return False
        End If
        ' Both counts are nonzero at this point, so neither array is Nothing. The arrays may still
        ' differ in length, so only the shorter length is walked.
        For i As Integer = 0 To Math.Min(buttons1.Length, buttons2.Length) - 1
            ' A position only counts against the match when the buttons on both sides are
            ' configurable. A fixed button on either side is ignored whatever its RGB type.
            If buttons1(i).RGBEn <> buttons2(i).RGBEn And buttons1(i).Configurable And buttons2(i).Configurable Then
                Return False
            End If
        Next
        Return True
    End Function
    ''' <summary>
    ''' Matches when the numbers of configurable knobs are equal, including when both are zero or an
    ''' array is Nothing.
    ''' </summary>
    Private Function CanKnobsBeSameAs(ByVal knobs1 As DeviceXml.Panel.Knob(), ByVal knobs2 As DeviceXml.Panel.Knob()) As Boolean
        Dim countKnobs1 As Integer = If((knobs1 Is Nothing) OrElse (knobs1.Length = 0), 0, knobs1.Where(Function(x) x.Configurable).Count)
        Dim countKnobs2 As Integer = If((knobs2 Is Nothing) OrElse (knobs2.Length = 0), 0, knobs2.Where(Function(x) x.Configurable).Count)
        Return countKnobs1 = countKnobs2
    End Function
    ''' <summary>
    ''' Labels are compared by total count, with no filter on configurability. A Nothing array
    ''' counts as zero.
    ''' </summary>
    Private Function CanLabelsBeSameAs(ByVal labels1 As DeviceXml.Panel.Label(), ByVal labels2 As DeviceXml.Panel.Label()) As Boolean
        Dim countLabels1 As Integer = If(labels1 Is Nothing, 0, labels1.Length)
        Dim countLabels2 As Integer = If(labels2 Is Nothing, 0, labels2.Length)
        Return countLabels1 = countLabels2
    End Function
    Public Property DeviceXml() As DeviceXml
        Get
            Return _deviceXml
        End Get
        Set(ByVal value As DeviceXml)
            _deviceXml = value
        End Set
    End Property
    ''' <summary>
    ''' Renames the element to "CDPorts" when a ControlDevice itself is serialized with
    ''' XmlSerializer.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("CDPorts")>
    Public Property Ports As DeviceXml.Port()
        Get
            Return _ports
        End Get
        Set(ByVal value As DeviceXml.Port())
            _ports = value
        End Set
    End Property
    'ver 207.25
    Public Property FileName As String
        Get
            Return _fileName
        End Get
        Set(ByVal value As String)
            _fileName = value
        End Set
    End Property
    Public Property SlaveType As DeviceSlaveType
        Get
            Return _slaveType
        End Get
        Set(ByVal value As DeviceSlaveType)
            _slaveType = value
        End Set
    End Property
    Public Property Protocol As DeviceProtocol
        Get
            Return _protocol
        End Get
        Set(ByVal value As DeviceProtocol)
            _protocol = value
        End Set
    End Property
    Public Property Panels() As DeviceXml.Panel()
        Get
            Return _panels
        End Get
        Set(ByVal value As DeviceXml.Panel())
            _panels = value
        End Set
    End Property
    ''' <summary>
    ''' Returns a new list on every call, holding panels whose PanelType contains "FrontPanel"
    ''' anywhere in it. When Panels is set but has no such panel, the result is an empty list, not
    ''' Nothing.
    ''' </summary>
    Public ReadOnly Property FrontPanel() As List(Of DeviceXml.Panel)
        Get
            If (_panels Is Nothing) Then
                Return Nothing
            End If
            Dim list As New List(Of DeviceXml.Panel)
            For Each panel As DeviceXml.Panel In _panels
                If (panel.PanelType.Contains("FrontPanel")) Then
                    list.Add(panel)
                End If
            Next
            Return list
        End Get
    End Property
    ''' <summary>
    ''' Unlike FrontPanel, this needs an exact PanelType of "PowerAmp" and returns the first such
    ''' panel.
    ''' </summary>
    Public ReadOnly Property PowerAmp() As DeviceXml.Panel
        Get
            If (_panels Is Nothing) Then
                Return Nothing
            End If
            For Each panel As DeviceXml.Panel In _panels
                If (panel.PanelType.Equals("PowerAmp")) Then
                    Return panel
                End If
            Next
            Return Nothing
        End Get
    End Property
    Public ReadOnly Property HasPowerAmp() As Boolean
        Get
            Return PowerAmp IsNot Nothing
        End Get
    End Property

    Public Property HasExternalRAM As Boolean
        Get
            Return _hasExternalRAM
        End Get
        Set(ByVal value As Boolean)
            _hasExternalRAM = value
        End Set
    End Property

    Public Property HasIRIn As Boolean
        Get
            Return _hasIRIn
        End Get
        Set(ByVal value As Boolean)
            _hasIRIn = value
        End Set
    End Property

    Public Property NumIRIn As Integer
        Get
            Return _numIRIn
        End Get
        Set(ByVal value As Integer)
            _numIRIn = value
        End Set
    End Property

    Public Property NumEDID As Integer
        Get
            Return _numEDID
        End Get
        Set(ByVal value As Integer)
            _numEDID = value
        End Set
    End Property

    Public Property HasAdvancedFeatures As Boolean
        Get
            Return _hasAdvancedFeatures
        End Get
        Set(ByVal value As Boolean)
            _hasAdvancedFeatures = value
        End Set
    End Property

    Public Property HasKnetFunc As Boolean
        Get
            Return _hasKnetFunc
        End Get
        Set(ByVal value As Boolean)
            _hasKnetFunc = value
        End Set
    End Property

    Public Property HasScheduling As Boolean
        Get
            Return _hasScheduling
        End Get
        Set(ByVal value As Boolean)
            _hasScheduling = value
        End Set
    End Property

    Public Property HasActionLimit As Boolean
        Get
            Return _hasActionLimit
        End Get
        Set(ByVal value As Boolean)
            _hasActionLimit = value
        End Set
    End Property

    Public Property NoBlink As Boolean
        Get
            Return _noBlink
        End Get
        Set(ByVal value As Boolean)
            _noBlink = value
        End Set
    End Property

    Public Property Model As String
        Get
            Return _model
        End Get
        Set(ByVal value As String)
            _model = value
        End Set
    End Property

    Public Property Icon As String
        Get
            Return _icon
        End Get
        Set(ByVal value As String)
            _icon = value
        End Set
    End Property

    Public Property PortsImage As String
        Get
            Return _portsImage
        End Get
        Set(ByVal value As String)
            _portsImage = value
        End Set
    End Property

    ''' <summary>
    ''' Unknown, ControlOnly and ControlOnlyNoSlave give False. SlaveAndControl is true here and in
    ''' IsController.
    ''' </summary>
    Public ReadOnly Property IsSlave() As Boolean
        Get
            Return _slaveType = DeviceSlaveType.SlaveOnly _
                Or _slaveType = DeviceSlaveType.SlaveAndControl _
                Or _slaveType = DeviceSlaveType.IRInSlave _
                Or _slaveType = DeviceSlaveType.VirtualDevice _
                Or _slaveType = DeviceSlaveType.NoKNETFuncSlaveOnly
        End Get
    End Property
    Public ReadOnly Property IsController() As Boolean
        Get
            Return _slaveType = DeviceSlaveType.ControlOnly _
                Or _slaveType = DeviceSlaveType.SlaveAndControl _
                Or _slaveType = DeviceSlaveType.ControlOnlyNoSlave
        End Get
    End Property

    'ver 208.06
    Default Public ReadOnly Property PortCountByType(ByVal pt As PortsInfo.PortType) As Integer
        Get
            ' Default property, so device(pt) works. It counts ports whose Name equals
            ' PortTypeName(pt); for example, two ports named "RS232" and one named "Relay" give 2
            ' when pt indexes "RS232". Returns 0 when Ports is Nothing.
            Dim count As Integer = 0
            If (_ports Is Nothing) Then
                Return 0
            End If
            'ver 208.06
            For Each p As DeviceXml.Port In _ports
                If p.Name = PortTypeName(pt) Then
                    count += 1
                End If
            Next
            Return count
        End Get
    End Property
    ''' <summary>
    ''' Scans every port without stopping early. The result is True if any port is named as the
    ''' Ethernet entry of PortTypeName.
    ''' </summary>
    Public ReadOnly Property HasEthernet() As Boolean
        Get
            Dim x As Boolean = False
            If (_ports Is Nothing) Then
                Return x
            End If
            For Each p As DeviceXml.Port In _ports
                If p.Name = PortTypeName(PortsInfo.PortType.Ethernet) Then
                    x = True
                End If
            Next
            Return x
        End Get
    End Property
    Public ReadOnly Property HasADIO() As Boolean
        Get
            ' Stops the PortTypeName lookup below from going out of range if the array has been
            ' replaced by a shorter one.
            If PortTypeName.Length <= PortsInfo.PortType.ADIO Then
                Return False
            End If

            Dim x As Boolean = False
            If (_ports Is Nothing) Then
                Return x
            End If
            For Each p As DeviceXml.Port In _ports
                If p.Name = PortTypeName(PortsInfo.PortType.ADIO) Then
                    x = True
                End If
            Next
            Return x
        End Get
    End Property
    ''' <summary>
    ''' True whenever Panels is set, even if no panel is a front panel, because FrontPanel then
    ''' returns an empty list.
    ''' </summary>
    Public ReadOnly Property HasVisibleFrontPanel() As Boolean
        Get
            Return Not Me.FrontPanel Is Nothing
        End Get
    End Property
    ''' <summary>
    ''' Counts every button on all front panels, configurable or not. KeypadActive looks only for
    ''' configurable ones.
    ''' </summary>
    Public ReadOnly Property KeypadButtonsCount() As Integer
        Get
            If (FrontPanel Is Nothing) Then
                Return 0
            End If
            Dim count As Integer = 0
            For Each panel As DeviceXml.Panel In FrontPanel
                If panel.Buttons IsNot Nothing Then
                    count += panel.Buttons.Length
                End If
            Next
            Return count
        End Get
    End Property

    'ver 1.4.21.0 TASK 2223 
    Public ReadOnly Property KeypadActive() As Boolean
        Get
            ' Returns True at the first configurable button on any front panel. Panels with
            ' Buttons set to Nothing are skipped.
            If (FrontPanel Is Nothing) Then
                Return False
            End If
            For Each panel As DeviceXml.Panel In FrontPanel
                If panel.Buttons IsNot Nothing Then
                    'ver 203.9 check existence of a configurable button instead of total
                    For Each b As DeviceXml.Panel.Button In panel.Buttons
                        If b.Configurable Then
                            Return True
                        End If
                    Next
                End If
            Next
            Return False
        End Get
    End Property
    'ver 3.4.4310.27137
    Public ReadOnly Property HasLeds() As Boolean
        Get
            ' Only the first LED of each front panel is checked. A panel whose first LED belongs
            ' to another parent type does not count, even if later LEDs have "Knob" as their
            ' parent type.
            If (FrontPanel Is Nothing) Then
                Return False
            End If
            For Each panel As DeviceXml.Panel In FrontPanel
                If panel.Leds IsNot Nothing AndAlso panel.Leds.Length > 0 Then
                    If panel.Leds(0).ParentType = "Knob" Then
                        Return True
                    End If
                End If
            Next
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Requires at least one configurable button, checked through KeypadActive, before any RGB type
    ''' is looked at. After that, any button on any front panel, configurable or not, with a lit RGB
    ''' type makes the result True.
    ''' </summary>
    Public ReadOnly Property KeypadLightActive() As Boolean
        Get
            'ver 1.4.22.0 TASK 2223 
            If Not Me.KeypadActive Then
                Return False
            End If
            If (FrontPanel Is Nothing) Then
                Return False
            End If
            For Each panel As DeviceXml.Panel In FrontPanel
                'ver 1.4.22.0
                If panel.Buttons IsNot Nothing Then
                    For Each button As DeviceXml.Panel.Button In panel.Buttons
                        Select Case button.RGBEn
                            Case DeviceRGBType.FiveColors, DeviceRGBType.NoColor, DeviceRGBType.FullRGB
                                Return True
                        End Select
                    Next
                End If
            Next
            Return False
        End Get
    End Property
    'ver 1.4.21.0 TASK 2223 
    'ver 1.7.6.0
    Public ReadOnly Property KeypadLightFullColor() As Boolean
        Get
            'ver 1.4.22.0 TASK 2223 
            If Not Me.KeypadActive Then
                Return False
            End If
            If (FrontPanel Is Nothing) Then
                Return False
            End If
            For Each panel As DeviceXml.Panel In FrontPanel
                'ver 1.4.22.0
                If panel.Buttons IsNot Nothing Then
                    For Each button As DeviceXml.Panel.Button In panel.Buttons
                        ' NoColor is excluded here, so a keypad whose buttons are all NoColor is
                        ' lit for KeypadLightActive but not full colour.
                        If button.RGBEn = ControlDevice.DeviceRGBType.FullRGB OrElse button.RGBEn = ControlDevice.DeviceRGBType.FiveColors Then
                            Return True
                        End If
                    Next
                End If
            Next
            Return False
        End Get
    End Property

    Public ReadOnly Property HasSwitcher() As Boolean
        Get
            ' True if any button on any front panel has Switcher set, whether or not it is
            ' configurable.
            If (FrontPanel Is Nothing) Then
                Return False
            End If
            For Each panel As DeviceXml.Panel In FrontPanel
                If panel.Buttons IsNot Nothing Then
                    For Each button As DeviceXml.Panel.Button In panel.Buttons
                        If button.Switcher Then
                            Return True
                        End If
                    Next
                End If
            Next
            Return False
        End Get
    End Property
    Public ReadOnly Property LabelsCount() As Integer
        Get
            ' Sums the lengths of the label arrays on all front panels. Panels with Labels set to
            ' Nothing add nothing.
            If (FrontPanel Is Nothing) Then
                Return 0
            End If
            Dim count As Integer = 0
            For Each panel As DeviceXml.Panel In FrontPanel
                If panel.Labels IsNot Nothing Then
                    count += panel.Labels.Length
                End If
            Next
            Return count
        End Get
    End Property

    'ver 3.12.4416.31546
    Public ReadOnly Property VolumeKnobsCount As Integer
        Get
            ' Counts every knob on all front panels. CanKnobsBeSameAs counts only configurable
            ' ones.
            If (FrontPanel Is Nothing) Then
                Return 0
            End If
            Dim count As Integer = 0
            For Each panel As DeviceXml.Panel In FrontPanel
                If panel.Knobs IsNot Nothing Then
                    count += panel.Knobs.Length
                End If
            Next
            Return count
        End Get
    End Property

    'ver 3.13.4435.26165
    Public ReadOnly Property LedsCount() As Integer
        Get
            ' Counts all LEDs on the front panels, whatever their ParentType.
            If (FrontPanel Is Nothing) Then
                Return 0
            End If
            Dim count As Integer = 0
            For Each panel As DeviceXml.Panel In FrontPanel
                If panel.Leds IsNot Nothing Then
                    count += panel.Leds.Length
                End If
            Next
            Return count
        End Get
    End Property

    Private _model As String
    Private _icon As String
    Private _portsImage As String
    Private _ports As DeviceXml.Port()
    Private _panels As DeviceXml.Panel()
    ''' <summary>
    ''' Starts empty rather than Nothing, so FileName stays a string for devices that were not
    ''' loaded from a file.
    ''' </summary>
    Private _fileName As String = String.Empty
    Private _slaveType As DeviceSlaveType
    ''' <summary>
    ''' Applies only to the parameterless constructor. The other two constructors take the protocol
    ''' from the XML.
    ''' </summary>
    Private _protocol As DeviceProtocol = DeviceProtocol.KScript 'for compatability with 207 devices (KScript)
    Private _hasExternalRAM As Boolean
    Private _hasIRIn As Boolean
    Private _numIRIn As Integer
    Private _numEDID As Integer
    ''' <summary>
    ''' These defaults, down to _noBlink, last only with the parameterless constructor. Both XML
    ''' constructors overwrite every one of them.
    ''' </summary>
    Private _hasAdvancedFeatures As Boolean = True 'ver 1.4.21.0
    Private _hasKnetFunc As Boolean = True 'ver 2.4.5233.32987
    Private _hasScheduling As Boolean = True 'ver 1.4.22.0
    Private _hasActionLimit As Boolean = False 'ver 2.0.4999.4682
    Private _noBlink As Boolean = False 'ver 2.0.4999.4682
    Private _deviceXml As DeviceXml 'ver 2.0.5222.21831

    ''' <summary>
    ''' Returns the model name, which is Nothing for a device made with the parameterless
    ''' constructor and never assigned.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return _model
    End Function
    'ver 204.2 added parameterless contructor
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Copies the capability fields from an already loaded DeviceXml and keeps a reference to it.
    ''' This constructor does not set PortsImage, so it stays Nothing, and FileName stays empty.
    ''' </summary>
    Public Sub New(ByVal xml As DeviceXml)
        _model = xml.Model
        _ports = xml.Ports
        _panels = xml.Panels
        _slaveType = xml.MasterSlaveType
        _icon = xml.IconFileName
        _protocol = xml.Protocol
        ' The same XML value feeds both _hasIRIn and _numIRIn below.
        _hasIRIn = xml.HasIRIn 'xml version 262 (IR in has become a range of values from 0 to 4)
        _hasExternalRAM = xml.HasExternalRAM
        _numIRIn = xml.HasIRIn
        _numEDID = xml.EdidPorts
        _hasAdvancedFeatures = xml.HasAdvancedFeatures
        _hasKnetFunc = xml.HasKnetFunc 'ver 2.4.5233.32987
        _hasScheduling = xml.HasScheduling 'ver 1.4.22.0
        _hasActionLimit = xml.HasActionLimit
        _noBlink = xml.NoBlink
        'ver 2.0.5222.21831, get deviceXML
        _deviceXml = xml
    End Sub
    ''' <summary>
    ''' Deserializes the file and then fills the same fields as the DeviceXml constructor, plus
    ''' PortsImage.
    ''' </summary>
    Public Sub New(ByVal filename As String)
        ' Keeps only the part after the last backslash, so "C:\dev\a.xml" gives "a.xml". With no
        ' backslash, LastIndexOf returns -1 and the whole string is kept.
        Me._fileName = filename.Substring(filename.LastIndexOf("\") + 1)
        Dim xmlsr As New XmlSerializer(GetType(DeviceXml))
        ' FileMode.Open throws if the file does not exist. The stream is opened before the Try, so
        ' the Finally runs only once opening has succeeded.
        Dim fsStream As New FileStream(filename, FileMode.Open)
        Dim xml As DeviceXml = Nothing
        Try
            ' If deserialization throws, the Finally still closes the stream and the exception
            ' leaves the constructor.
            xml = CType(xmlsr.Deserialize(fsStream), DeviceXml)
        Finally
            fsStream.Close()
        End Try
        'ver 2.0.5222.21831, get deviceXML
        _deviceXml = xml
        ' Every field below is read from the deserialized object, which the Try block has assigned
        ' if it completed.
        _model = xml.Model
        _ports = xml.Ports
        _panels = xml.Panels
        _slaveType = xml.MasterSlaveType
        _icon = xml.IconFileName
        _protocol = xml.Protocol
        _portsImage = xml.PortsImageFileName
        _hasExternalRAM = xml.HasExternalRAM
        _hasIRIn = xml.HasIRIn 'xml version 262 (IR in has become a range of values from 0 to 4)
        _numIRIn = xml.HasIRIn
        _numEDID = xml.EdidPorts
        _hasAdvancedFeatures = xml.HasAdvancedFeatures
        _hasKnetFunc = xml.HasKnetFunc 'ver 2.4.5233.32987
        _hasActionLimit = xml.HasActionLimit
        _hasScheduling = xml.HasScheduling 'ver 1.4.22.0
        _noBlink = xml.NoBlink
    End Sub
    ''' <summary>
    ''' Serializes the description into memory first, then writes the whole buffer to the file in
    ''' one call. WriteAllBytes creates the file or overwrites an existing one.
    ''' </summary>
    Public Shared Sub CreateXml(ByVal filename As String, ByVal xml As DeviceXml)
        Dim xmlsr As New XmlSerializer(GetType(DeviceXml))
        Dim fsStream As New MemoryStream
        Dim sw As New StreamWriter(fsStream)
        xmlsr.Serialize(sw, xml)
        ' Writes all bytes the memory stream holds at this point. The writer is closed only after
        ' the file has been written.
        IO.File.WriteAllBytes(filename, fsStream.ToArray)
        sw.Close()
    End Sub

End Class
