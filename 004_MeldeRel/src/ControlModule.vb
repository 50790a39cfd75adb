' Models one configured controller unit from its ControlDevice description and lets XmlSerializer
' persist it. The device-based constructor creates one blank model entry for each front-panel
' button, knob, LED and group label. InitPorts fills Ports from the device's port list and is not
' called by the constructor. The two Display methods build WinForms controls for each front panel.
' The first links those controls to the module's own entries through Tag and GuiControl. The
' second builds a scaled preview with fresh, unshared entries and returns the height it used.
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Xml.Serialization
Imports System.xml
Imports Telvilor.Web
Imports KMF


Public Class ControlModule
    ''' <summary>
    ''' Machine id of this module; InitPorts copies it into each port's MachineId, and
    ''' GetPortByAddress rejects any address whose MachineId differs from it.
    ''' </summary>
    Private _id As Integer
    ''' <summary>
    ''' Serialized as an element of type ControlDevice, so the device description travels with the
    ''' module.
    ''' </summary>
    <System.Xml.Serialization.XmlElement(GetType(ControlDevice))> _
    Public Property ControlDevice() As ControlDevice
        Get
            Return _controlDevice
        End Get
        Set(ByVal Value As ControlDevice)
            _controlDevice = Value
        End Set
    End Property
    ''' <summary>
    ''' Backing field used directly by ToString, IsNetworkEnabled, InitPorts and both Display
    ''' methods without a null check, so it must be set before any of them is called; the
    ''' parameterless constructor leaves it Nothing.
    ''' </summary>
    Dim _controlDevice As ControlDevice
    Private _dhcpMode As Boolean = False

    Public Property ID() As Integer
        Get
            Return _id
        End Get
        Set(ByVal Value As Integer)
            _id = Value
        End Set
    End Property

    ''' <summary>
    ''' Forwards the device's HasEthernet flag, the same flag InitPorts uses to decide whether to
    ''' add Ethernet ports.
    ''' </summary>
    Public ReadOnly Property IsNetworkEnabled() As Boolean
        Get
            Return _controlDevice.HasEthernet
        End Get
    End Property

    ''' <summary>
    ''' A new BacklightColor is created on every read, so changing the returned object does not
    ''' change what later reads return.
    ''' </summary>
    Public ReadOnly Property ButtonDefaultColor() As BacklightColor
        Get
            Return New BacklightColor(CByte(2), CByte(2), CByte(3), CByte(1))
        End Get
    End Property


    ''' <summary>
    ''' ID 3 on a device with model M gives "3 - M", or "IR-3 - M" for an IR-input slave; the second
    ''' Display method shows this text under each panel.
    ''' </summary>
    Public Overrides Function ToString() As String
        If Me.ControlDevice.SlaveType = ControlDevice.DeviceSlaveType.IRInSlave Then
            Return "IR-" & _id & " - " & _controlDevice.Model
        Else
            Return _id & " - " & _controlDevice.Model
        End If
    End Function

    Private _buttonMainColor As BacklightColor = Nothing
    Public Property ButtonMainColor() As BacklightColor
        Get
            ' Nothing means no custom colour was set; the getter then falls back to
            ' ButtonDefaultColor, so assigning Nothing restores the default.
            If _buttonMainColor Is Nothing Then
                Return ButtonDefaultColor
            Else
                Return _buttonMainColor
            End If
        End Get
        Set(ByVal Value As BacklightColor)
            _buttonMainColor = Value
        End Set
    End Property

    ''' <summary>
    ''' New modules start at medium brightness.
    ''' </summary>
    Private _buttonLightBrightness As ButtonLightBrightness = ButtonLightBrightness.Medium
    Public Property ButtonLightBrightness() As ButtonLightBrightness
        Get
            Return _buttonLightBrightness
        End Get
        Set(ByVal value As ButtonLightBrightness)
            _buttonLightBrightness = value
        End Set
    End Property
    ''' <summary>
    ''' New modules start with unlit buttons dimmed.
    ''' </summary>
    Private _buttonOffMode As ButtonLightOffMode = ButtonLightOffMode.DimLight
    Public Property ButtonOffMode() As ButtonLightOffMode
        Get
            Return _buttonOffMode
        End Get
        Set(ByVal value As ButtonLightOffMode)
            _buttonOffMode = value
        End Set
    End Property
    ''' <summary>
    ''' The Byte index limits this indexer to positions 0–255; an index past the end returns Nothing
    ''' instead of throwing. XmlIgnore keeps the serializer from treating the indexer as data.
    ''' </summary>
    Dim _keypadButtons As New List(Of KeypadButton)
    <System.Xml.Serialization.XmlIgnore()> _
    Default Public ReadOnly Property KeypadButton(ByVal index As Byte) As KeypadButton
        Get
            ' A Byte can't be negative, so checking the upper bound covers every out-of-range
            ' case.
            If index < KeypadButtons.Count Then
                Return _keypadButtons(index)
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Read-only list properties are still filled by XmlSerializer, which gets the list and adds
    ''' items to it.
    ''' </summary>
    Public ReadOnly Property KeypadButtons() As List(Of KeypadButton)
        Get
            Return _keypadButtons
        End Get
    End Property


    Dim _volumeKnobs As New List(Of VolumeKnob)
    Public ReadOnly Property VolumeKnobs() As List(Of VolumeKnob)
        Get
            Return _volumeKnobs
        End Get
    End Property

    Dim _leds As New List(Of LedControl)
    Public ReadOnly Property Leds() As List(Of LedControl)
        Get
            Return _leds
        End Get
    End Property

    Dim _groupLabelLcds As New List(Of GroupLabelLcd)
    Public ReadOnly Property GroupLabelLcds() As List(Of GroupLabelLcd)
        Get
            Return _groupLabelLcds
        End Get
    End Property

    ''' <summary>
    ''' Holds one file name per EDID slot of the device; the constructor seeds each slot with an
    ''' empty string.
    ''' </summary>
    Dim _EDIDFiles As New List(Of String)
    Public Property EDIDFiles() As List(Of String)
        Get
            Return _EDIDFiles
        End Get
        Set(ByVal Value As List(Of String))
            _EDIDFiles = Value
        End Set
    End Property

    ''' <summary>
    ''' Starts at -1 until a power amplifier device id is assigned.
    ''' </summary>
    Dim _powerAmpDeviceId As Integer = -1
    Public Property PowerAmpDeviceId() As Integer
        Get
            Return _powerAmpDeviceId
        End Get
        Set(ByVal value As Integer)
            _powerAmpDeviceId = value
        End Set
    End Property

    ''' <summary>
    ''' Backing list for Ports, rebuilt by InitPorts or filled by deserialization.
    ''' </summary>
    Dim _ports As New List(Of GeneralPort)
    ''' <summary>
    ''' Each concrete port type gets its own element name, so a serialized list keeps each port's
    ''' runtime type; a plain GeneralPort is written as CMPort.
    ''' </summary>
    <System.Xml.Serialization.XmlElement("CMAdioPort", GetType(AdioPort)), _
    System.Xml.Serialization.XmlElement("CMIrPort", GetType(IrPort)), _
    System.Xml.Serialization.XmlElement("CMRs232Port", GetType(Rs232Port)), _
    System.Xml.Serialization.XmlElement("CMRelayPort", GetType(RelayPort)), _
    System.Xml.Serialization.XmlElement("CMEthernetPort", GetType(EthernetPort)), _
    System.Xml.Serialization.XmlElement("CMRs485Port", GetType(Rs485Port)), _
    System.Xml.Serialization.XmlElement("CMPort", GetType(GeneralPort))> _
    Public ReadOnly Property Ports() As List(Of GeneralPort)
        Get
            Return _ports
        End Get
    End Property

    ''' <summary>
    ''' Assigning Nothing to an Integer gives 0, so a deserialized module starts with ID 0 until the
    ''' serializer sets it.
    ''' </summary>
    Public Sub New()
        'Default constructor for serializer
        ID = Nothing
    End Sub
    ''' <summary>
    ''' Lists are filled in panel order, so with two front panels of 4 and 6 buttons, entries 0–3
    ''' belong to the first panel and 4–9 to the second. The first Display method maps controls to
    ''' entries with running counters in that same order.
    ''' </summary>
    Public Sub New(ByVal controldevice As ControlDevice, ByVal id As Integer)
        Dim cntori As Integer
        Dim i As Integer
        Me.ID = id
        _controlDevice = controldevice
        ' Add EDID Support
        For i = 0 To _controlDevice.NumEDID - 1
            EDIDFiles.Add(String.Empty)
        Next
        'Ini KeypadButtons
        KeypadButtons.Clear()
        'Ini VolumeKnobs
        VolumeKnobs.Clear()
        'Ini Leds
        Leds.Clear()
        'Ini Labels
        GroupLabelLcds.Clear()

        ' Without front panels, all four element lists stay empty, and Display later does nothing.
        If controldevice.FrontPanel Is Nothing Then Exit Sub
        For Each panel In controldevice.FrontPanel
            If Not panel.Buttons Is Nothing Then
                ' Running from 1 to Length adds exactly one entry per button. The loops below do
                ' the same for knobs, LEDs and labels.
                For cntori = 1 To panel.Buttons.Length
                    KeypadButtons.Add(New KeypadButton())
                Next
            End If
            If Not panel.Knobs Is Nothing Then
                For cntori = 1 To panel.Knobs.Length
                    VolumeKnobs.Add(New VolumeKnob())
                Next
            End If
            If Not panel.Leds Is Nothing Then
                For cntori = 1 To panel.Leds.Length
                    Leds.Add(New LedControl())

                Next
            End If
            If Not panel.Labels Is Nothing Then
                ' Counts from 0 instead of 1 but still adds one entry per label, each starting
                ' with an empty text.
                For cntori = 0 To panel.Labels.Length - 1
                    GroupLabelLcds.Add(New GroupLabelLcd(""))
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns on the first ADIO port configured as input. DirectCast requires that every port
    ''' reporting the ADIO type really is an AdioPort.
    ''' </summary>
    Public Function HasAdioInput() As Boolean
        For Each port As GeneralPort In Ports
            If port.PortType = PortsInfo.PortType.ADIO Then
                Dim adio As AdioPort = DirectCast(port, AdioPort)
                ' InitPorts creates ADIO ports only for a MasterController, so other modules find
                ' none unless their ports came from elsewhere.
                If adio.Properties.IsInput Then Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Mirror of HasAdioInput: true as soon as an ADIO port is found whose IsInput is false.
    ''' </summary>
    Public Function HasAdioOutput() As Boolean
        For Each port As GeneralPort In Ports
            If port.PortType = PortsInfo.PortType.ADIO Then
                Dim adio As AdioPort = DirectCast(port, AdioPort)
                If Not adio.Properties.IsInput Then Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Free-text setting that defaults to "Digital"; nothing here checks the value.
    ''' </summary>
    Dim _volumeControlType As String = "Digital"
    Public Property VolumeControlType() As String
        Get
            Return _volumeControlType
        End Get
        Set(ByVal value As String)
            _volumeControlType = value
        End Set
    End Property

    Dim _description As String = String.Empty
    Public Property Description() As String
        Get
            Return _description
        End Get
        Set(ByVal value As String)
            _description = value
        End Set
    End Property

    ''' <summary>
    ''' Starts at -1 until another module id is assigned.
    ''' </summary>
    Dim _sameAsID As Integer = -1
    Public Property SameAsID() As Integer
        Get
            Return _sameAsID
        End Get
        Set(ByVal value As Integer)
            _sameAsID = value
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds Ports from the device description. Clearing first means a second call replaces the
    ''' list instead of adding duplicates.
    ''' </summary>
    Public Sub InitPorts()
        Ports.Clear()
        ' Returning here also skips the Ethernet ports below, so a device without a port list gets
        ' no ports at all.
        If _controlDevice.Ports Is Nothing Then Exit Sub

        Dim port As DeviceXml.Port
        ' Makes only the first RS-232 port the main display. With RS-232 ports 1 and 2, only port
        ' 1 gets MainDisplay.
        Dim exitFirst As Boolean = True

        ' Ports are matched by exact, case-sensitive Name; any name not listed below adds no port.
        For Each port In _controlDevice.Ports
            Select Case port.Name
                Case "RS-232"
                    Dim cPort As New Rs232Port
                    cPort.PortAddress.Id = port.Id
                    cPort.Type = port.Type
                    cPort.PortAddress.MachineId = _id
                    cPort.DeviceName = ControlDevice.Model
                    ' After the first RS-232 port clears exitFirst, later RS-232 ports keep
                    ' MainDisplay at its default.
                    If exitFirst Then
                        cPort.MainDisplay = True
                        exitFirst = False
                    End If
                    Ports.Add(cPort)
                Case "RS-485"
                    Dim rs485Port As New Rs485Port
                    rs485port.PortAddress.Id = port.Id
                    rs485Port.PortAddress.MachineId = _id
                    rs485port.Type = port.Type
                    rs485Port.DeviceName = ControlDevice.Model
                    Ports.Add(rs485Port)
                Case "IR"
                    Dim irPort As New IrPort
                    irPort.PortAddress.Id = port.Id
                    irPort.PortAddress.MachineId = _id
                    irPort.Type = port.Type
                    irPort.DeviceName = ControlDevice.Model
                    Ports.Add(irPort)
                Case "Relay"
                    Dim relayPort As New RelayPort
                    relayPort.PortAddress.Id = port.Id
                    relayPort.PortAddress.MachineId = _id
                    relayPort.Type = port.Type
                    relayPort.DeviceName = ControlDevice.Model
                    Ports.Add(relayPort)
                ' ADIO entries in the device description are dropped for any module that is not a
                ' MasterController.
                Case "ADIO"
                    If TypeOf Me Is MasterController Then
                        Dim adioPort As New AdioPort
                        adioPort.PortAddress.Id = port.Id
                        adioPort.PortAddress.MachineId = _id
                        adioPort.Type = port.Type
                        adioPort.DeviceName = ControlDevice.Model
                        Ports.Add(adioPort)
                    End If
            End Select
        Next
        ' Because the operator is And, not AndAlso, HasEthernet is read even for non-master
        ' modules, so ControlDevice must be set here too.
        If TypeOf Me Is MasterController And ControlDevice.HasEthernet Then
            ' Adds ten Ethernet ports numbered 1–10, with types "Ethernet.1" to "Ethernet.10",
            ' after all device ports. They don't depend on the device's port list.
            For cntori As Integer = 1 To 10
                Dim ethernetPort As New EthernetPort
                ethernetPort.PortAddress.Id = cntori
                ethernetPort.PortAddress.MachineId = _id
                ethernetPort.Type = "Ethernet." & cntori.ToString
                ethernetPort.DeviceName = ControlDevice.Model
                Ports.Add(ethernetPort)
            Next
        End If


    End Sub

    ''' <summary>
    ''' Looks up a port by its full address; the MachineId it matches against is the value _id had
    ''' when InitPorts ran, so changing ID later makes existing ports unreachable here.
    ''' </summary>
    Public Function GetPortByAddress(ByVal pa As PortsInfo.PortAddress) As GeneralPort

        ' A Nothing address or another machine's address returns Nothing without scanning the
        ' list.
        If pa Is Nothing Then Return Nothing
        If ID <> pa.MachineId Then Return Nothing

        For Each p In Ports
            ' All three fields must match; the first matching port in list order is returned.
            If p.PortAddress.MachineId = pa.MachineId And p.PortAddress.GroupId = pa.GroupId And p.PortAddress.Id = pa.Id Then
                Return p
            End If
        Next
        Return Nothing

    End Function

    ''' <summary>
    ''' Matches the port's ToString(False) text exactly and case-sensitively. It returns the first
    ''' matching position, or -1 if none matches. Positions change whenever InitPorts rebuilds the
    ''' list.
    ''' </summary>
    Public Function GetPortIndex(ByVal portdescription As String) As Integer
        For cntori As Integer = 0 To Ports.Count - 1
            If Ports(cntori).ToString(False).Equals(portdescription) Then Return cntori
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Reaches only controls linked to this module's own entries, which is done by the first
    ''' Display method. Entries without a GuiControl are skipped, and the preview controls built by
    ''' the second Display method are never reached.
    ''' </summary>
    Public Sub ShowNumbering(ByVal flag As Boolean)
        For Each x In KeypadButtons
            If x.GuiControl IsNot Nothing Then
                x.GuiControl.IsNumbered = flag
            End If

        Next
        For Each x In GroupLabelLcds
            If x.GuiControl IsNot Nothing Then
                x.GuiControl.IsNumbered = flag
            End If

        Next
        For Each x In VolumeKnobs
            If x.GuiControl IsNot Nothing Then
                x.GuiControl.IsNumbered = flag
            End If

        Next
        For Each x In Leds
            If x.GuiControl IsNot Nothing Then
                x.GuiControl.IsNumbered = flag
            End If

        Next

    End Sub

    ''' <summary>
    ''' Walks from the clicked menu item to its context strip, then to the control that opened it,
    ''' then to that control's Tag. The casts are implicit, so this fails at run time unless that
    ''' chain ends in a GuiKeypadButton tagged with a KeypadButton by Display.
    ''' </summary>
    Private Sub StandardButtonContextClear_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim mnu As ToolStripMenuItem = sender
        Dim cms As ContextMenuStrip = mnu.Owner
        Dim ctl As GuiKeypadButton = cms.SourceControl
        Dim btn As KeypadButton = ctl.Tag
        btn.Clear()
    End Sub

    ''' <summary>
    ''' Rebuilds the whole view inside ctl, one stacked FrontPanelDeviceView per front panel, and
    ''' links every created control to this module's entries.
    ''' </summary>
    Public Sub Display(ByVal ctl As Control, ByVal bgColor As Color, ByVal standardButtonClickHandler As [Delegate], ByVal standardVolumeKnobClickHandler As [Delegate], ByVal standardGroupLabelLcdClickHandler As [Delegate]) 'Deprecated!
        Dim top As Integer = 0
        Dim FrameNum As Integer
        Dim startButton As Integer = 0
        Dim startKnob As Integer = 0
        Dim startGroupLabel As Integer = 0
        Dim startLed As Integer = 0

        If _controlDevice.FrontPanel Is Nothing Then
            Exit Sub
        End If

        ' Disposing a child removes it from ctl.Controls, so going backwards keeps the remaining
        ' indices valid; Clear then empties anything left.
        For i As Integer = ctl.Controls.Count - 1 To 0 Step -1
            ctl.Controls(i).Dispose()
        Next
        ctl.Controls.Clear()

        ' Only panels whose PanelType contains "FrontPanel" are drawn; other panels add nothing
        ' and don't advance the counters.
        For Each panel In _controlDevice.Panels
            If panel.PanelType.Contains("FrontPanel") Then
                Dim fp As New FrontPanelDeviceView
                ' Centres the panel but keeps it at least 10 px from the left. With ctl 800 wide
                ' and a 500-wide panel, X is 150; with a 900-wide panel, (800-900)/2 = -50, so X
                ' is 10.
                Dim X As Integer = CInt(Math.Max(10, (ctl.Width - panel._panelSize.Width) / 2))
                Dim Y As Integer = 30
                fp.Left = X
                ' Panels stack downward from Y 30: with heights 200 and 150, the first sits at 30
                ' and the second at 30+200+20 = 250.
                fp.Top = Y + top
                fp.Width = panel._panelSize.Width
                fp.Height = panel._panelSize.Height
                top += fp.Height + 20


                fp.CornerRadius = 10
                fp.FrameBorder = 5
                fp.Tag = Me
                fp.BackColor = Color.White
                fp.FadeColor = Color.FromArgb(204, 204, 204)

                If panel.Frames IsNot Nothing Then
                    For FrameNum = 0 To panel.Frames.Length - 1
                        Dim rc As New Rectangle
                        Dim th As Integer
                        rc.Location = panel.Frames(FrameNum)._position
                        rc.Size = panel.Frames(FrameNum)._size

                        th = 0
                        ' Labelled frames pass 90 to GroupFrame and unlabelled ones pass 0.
                        If Not String.IsNullOrEmpty(panel.Frames(FrameNum).Label) Then
                            th = 90
                        End If
                        Dim frame As New GroupFrame(rc, th, Color.FromArgb(52, 52, 52), panel.Frames(FrameNum).Label)
                        fp.GroupFrames.Add(frame)
                    Next
                End If
                ctl.Controls.Add(fp)

                'Buttons
                If Not panel.Buttons Is Nothing Then
                    For cntori As Integer = 0 To panel.Buttons.Length - 1
                        Dim cbrBmp As New GuiKeypadButton
                        cbrBmp.Left = panel.Buttons(cntori)._position.X
                        cbrBmp.Top = panel.Buttons(cntori)._position.Y
                        cbrBmp.Width = panel.Buttons(cntori)._size.Width
                        cbrBmp.Height = panel.Buttons(cntori)._size.Height
                        cbrBmp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
                        cbrBmp.FlatAppearance.BorderSize = 0
                        cbrBmp.FlatAppearance.BorderColor = Color.FromArgb(224, 224, 255)
                        ' startButton runs across all panels, so the n-th button control links to
                        ' the n-th KeypadButton. Each run overwrites the entry's Index, flags and
                        ' Label from the panel layout. Controls past the end of the list get no
                        ' Tag.
                        If startButton < KeypadButtons.Count Then
                            cbrBmp.Tag = _keypadButtons(startButton)
                            _keypadButtons(startButton).Index = panel.Buttons(cntori).Id
                            _keypadButtons(startButton).DeviceId = ID
                            _keypadButtons(startButton).Configurable = panel.Buttons(cntori).Configurable
                            _keypadButtons(startButton).Switcher = panel.Buttons(cntori).Switcher
                            _keypadButtons(startButton).Light = panel.Buttons(cntori).RGBEn
                            _keypadButtons(startButton).DeviceName = _controlDevice.Model
                            _keypadButtons(startButton).Label = panel.Buttons(cntori).FixedLabel
                            _keypadButtons(startButton).GuiControl = cbrBmp
                        End If
                        ' The counter advances even when no entry was linked, so counting stays
                        ' aligned with the panel order.
                        startButton = startButton + 1

                        ' The floating label sub-control gets the same size as its button.
                        cbrBmp.FloatingLabelControl.Width = cbrBmp.Width 'set the floating sub-control width if connected
                        cbrBmp.FloatingLabelControl.Height = cbrBmp.Height

                        ' Only configurable buttons react to clicks; the rest are disabled and
                        ' never numbered.
                        If panel.Buttons(cntori).Configurable Then
                            AddHandler cbrBmp.MouseDown, standardButtonClickHandler
                        Else
                            cbrBmp.Enabled = False
                            cbrBmp.IsNumbered = False
                        End If

                        fp.Controls.Add(cbrBmp)
                    Next
                End If
                'Knobs
                If Not panel.Knobs Is Nothing Then
                    For cntori As Integer = 0 To panel.Knobs.Length - 1
                        Dim knb As New GuiVolumeKnob
                        knb.Left = panel.Knobs(cntori)._position.X
                        knb.Top = panel.Knobs(cntori)._position.Y
                        knb.Width = panel.Knobs(cntori)._size.Width
                        knb.Height = panel.Knobs(cntori)._size.Height
                        ' Knobs are enabled, and get the click handler, only when the layout marks
                        ' them configurable.
                        knb.Enabled = panel.Knobs(cntori).Configurable
                        knb.BackColor = Color.FromArgb(238, 238, 225)
                        If startKnob < VolumeKnobs.Count Then
                            knb.Tag = VolumeKnobs(startKnob)
                            VolumeKnobs(startKnob).Index = panel.Knobs(cntori).Id
                            VolumeKnobs(startKnob).GuiControl = knb
                        End If
                        startKnob = startKnob + 1
                        ' The knob handler is wired up only for configurable knobs, matching the
                        ' Enabled setting above.
                        If panel.Knobs(cntori).Configurable Then
                            AddHandler knb.MouseClick, standardVolumeKnobClickHandler
                        End If
                        fp.Controls.Add(knb)


                    Next
                End If
                If Not panel.Labels Is Nothing Then
                    For cntori As Integer = 0 To panel.Labels.Length - 1
                        Dim grp As New GuiGroupLabelLcd
                        grp.Left = panel.Labels(cntori)._position.X
                        grp.Top = panel.Labels(cntori)._position.Y
                        grp.Width = panel.Labels(cntori)._size.Width
                        grp.Height = panel.Labels(cntori)._size.Height
                        If startGroupLabel < GroupLabelLcds.Count Then
                            grp.Tag = GroupLabelLcds(startGroupLabel)
                            GroupLabelLcds(startGroupLabel).GuiControl = grp
                            GroupLabelLcds(startGroupLabel).Index = panel.Labels(cntori).Id
                            GroupLabelLcds(startGroupLabel).DeviceId = ID
                            GroupLabelLcds(startGroupLabel).Label = panel.Labels(cntori).FixedLabel
                            GroupLabelLcds(startGroupLabel).DeviceName = _controlDevice.Model
                        End If
                        startGroupLabel = startGroupLabel + 1

                        ' Every group label gets the click handler, whether or not it was linked
                        ' to an entry.
                        AddHandler grp.MouseDown, standardGroupLabelLcdClickHandler

                        fp.Controls.Add(grp)
                    Next
                End If
                If Not panel.Leds Is Nothing Then
                    For cntori As Integer = 0 To panel.Leds.Length - 1
                        Dim led As New GuiLed
                        led.Left = panel.Leds(cntori)._position.X
                        led.Top = panel.Leds(cntori)._position.Y
                        led.Width = panel.Leds(cntori)._size.Width
                        led.Height = panel.Leds(cntori)._size.Height
                        led.BackColor = Color.FromArgb(238, 238, 225)
                        ' The LED whose layout Id equals the number of LED entries is drawn red,
                        ' and all others green. With 3 entries, the LED with Id 3 is red.
                        If panel.Leds(cntori).Id = Leds.Count Then
                            led.DisabledColor = Color.FromArgb(102, 0, 0)
                            led.EnabledColor = Color.FromArgb(255, 0, 0)

                        Else
                            led.DisabledColor = Color.FromArgb(0, 102, 0)
                            led.EnabledColor = Color.FromArgb(0, 255, 0)
                        End If

                        ' LEDs are matched by a running counter across panels, like the other
                        ' elements.
                        If startLed < Leds.Count Then
                            led.Tag = Leds(startLed)
                            Leds(startLed).Index = panel.Leds(cntori).Id
                            Leds(startLed).GuiControl = led
                        End If
                        startLed = startLed + 1

                        fp.Controls.Add(led)


                    Next
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Draws a preview of this module at position.Y, scaled to 70%, and returns the vertical space
    ''' its panels used. A caller can stack modules by adding each return value to the next
    ''' position.Y.
    ''' </summary>
    Public Function Display(ByVal ctl As Control, ByVal position As Point, ByVal bgColor As Color, ByVal standardButtonClickHandler As [Delegate], ByVal standardLedsClickHandler As [Delegate], ByVal standardGroupLabelLcdClickHandler As [Delegate], ByVal standardPanelClickHandler As [Delegate]) As Integer
        Dim top As Integer = 0

        If _controlDevice.FrontPanel Is Nothing Then
            Return 0
        End If
        ' Only a call at Y 0 clears ctl; later calls append below earlier modules. A device
        ' without front panels returns 0 before this, even at Y 0.
        If position.Y = 0 Then
            For i As Integer = ctl.Controls.Count - 1 To 0 Step -1
                ctl.Controls(i).Dispose()
            Next
            ctl.Controls.Clear()
        End If

        For Each panel In _controlDevice.Panels
            If panel.PanelType.Contains("FrontPanel") Then
                Dim fp As New FrontPanelDeviceView
                ' Preview panels are left-aligned at x 10 instead of centred.
                Dim posX As Integer = 10
                Dim Y As Integer = position.Y + 10
                fp.Width = panel._panelSize.Width
                fp.Height = panel._panelSize.Height
                fp.CornerRadius = 10
                fp.FrameBorder = 5

                fp.BackColor = Color.White
                fp.FadeColor = Color.FromArgb(204, 204, 204)
                fp.Tag = Me
                ' fp.Tag holds this module, so the panel click handler can tell which module was
                ' clicked.
                AddHandler fp.MouseDown, standardPanelClickHandler
                ctl.Controls.Add(fp)

                'Buttons
                If Not panel.Buttons Is Nothing Then
                    For cntori As Integer = 0 To panel.Buttons.Length - 1
                        Dim cbrBmp As New GuiKeypadButton
                        cbrBmp.Left = panel.Buttons(cntori)._position.X
                        cbrBmp.Top = panel.Buttons(cntori)._position.Y
                        cbrBmp.Width = panel.Buttons(cntori)._size.Width
                        cbrBmp.Height = panel.Buttons(cntori)._size.Height
                        cbrBmp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
                        cbrBmp.FlatAppearance.BorderSize = 0
                        cbrBmp.FlatAppearance.BorderColor = Color.FromArgb(224, 224, 255)
                        ' Uses the per-panel index rather than a running counter. The list count
                        ' is only a bound, and each control gets a new KeypadButton that is not
                        ' stored in the module, so the module's own entries stay untouched. With 8
                        ' buttons in the layout but 6 entries, the last two controls get no Tag.
                        If cntori < KeypadButtons.Count Then
                            Dim x As New KeypadButton
                            cbrBmp.Tag = x
                            x.Index = panel.Buttons(cntori).Id
                            x.DeviceId = ID
                            x.Configurable = panel.Buttons(cntori).Configurable
                            x.Switcher = panel.Buttons(cntori).Switcher
                            x.Light = panel.Buttons(cntori).RGBEn
                            x.DeviceName = _controlDevice.Model
                            x.GuiControl = cbrBmp
                        End If

                        ' Numbering is turned off for every preview button, configurable or not.
                        cbrBmp.IsNumbered = False
                        If panel.Buttons(cntori).Configurable Then
                            AddHandler cbrBmp.MouseDown, standardButtonClickHandler
                        Else
                            cbrBmp.Enabled = False
                            cbrBmp.IsNumbered = False
                        End If

                        fp.Controls.Add(cbrBmp)
                    Next
                End If
                'Knobs
                If Not panel.Knobs Is Nothing Then
                    For cntori As Integer = 0 To panel.Knobs.Length - 1
                        Dim knb As New GuiVolumeKnob
                        knb.Left = panel.Knobs(cntori)._position.X
                        knb.Top = panel.Knobs(cntori)._position.Y
                        knb.Width = panel.Knobs(cntori)._size.Width
                        knb.Height = panel.Knobs(cntori)._size.Height
                        ' Preview knobs are always disabled and get no click handler.
                        knb.Enabled = False
                        knb.BackColor = Color.FromArgb(238, 238, 225)
                        If cntori < VolumeKnobs.Count Then
                            Dim x As New VolumeKnob
                            knb.Tag = x
                            x.Index = panel.Knobs(cntori).Id
                            x.GuiControl = knb
                        End If

                        fp.Controls.Add(knb)
                    Next
                End If
                If Not panel.Labels Is Nothing Then
                    For cntori As Integer = 0 To panel.Labels.Length - 1
                        Dim grp As New GuiGroupLabelLcd
                        grp.Font = New Font("Courier New", 7, FontStyle.Bold)
                        grp.Left = panel.Labels(cntori)._position.X
                        grp.Top = panel.Labels(cntori)._position.Y
                        grp.Width = panel.Labels(cntori)._size.Width
                        grp.Height = panel.Labels(cntori)._size.Height
                        grp.IsNumbered = False
                        ' Like the buttons, labels get fresh GroupLabelLcd objects; their Label
                        ' text is not copied from the layout.
                        If cntori < GroupLabelLcds.Count Then
                            Dim x As New GroupLabelLcd

                            grp.Tag = x
                            x.GuiControl = grp
                            x.Index = panel.Labels(cntori).Id
                            x.DeviceId = ID
                            x.DeviceName = _controlDevice.Model
                        End If

                        AddHandler grp.MouseDown, standardGroupLabelLcdClickHandler

                        fp.Controls.Add(grp)
                    Next
                End If
                If Not panel.Leds Is Nothing Then
                    For cntori As Integer = 0 To panel.Leds.Length - 1
                        Dim led As New GuiLed
                        led.Left = panel.Leds(cntori)._position.X
                        led.Top = panel.Leds(cntori)._position.Y
                        led.Width = panel.Leds(cntori)._size.Width
                        led.Height = panel.Leds(cntori)._size.Height

                        led.BackColor = Color.FromArgb(238, 238, 225)
                        ' Same red/green rule as the first Display method: the LED whose Id equals
                        ' the LED entry count is red.
                        If panel.Leds(cntori).Id = Leds.Count Then
                            led.DisabledColor = Color.FromArgb(102, 0, 0)
                            led.EnabledColor = Color.FromArgb(255, 0, 0)

                        Else
                            led.DisabledColor = Color.FromArgb(0, 102, 0)
                            led.EnabledColor = Color.FromArgb(0, 255, 0)

                        End If
                        led.IsNumbered = False

                        ' Preview LEDs also carry the layout's ParentId, which the first Display
                        ' method does not set.
                        If cntori < Leds.Count Then
                            Dim x As New LedControl
                            x.Index = panel.Leds(cntori).Id
                            x.ParentID = panel.Leds(cntori).ParentId

                            x.DeviceId = ID
                            x.GuiControl = led
                            led.Tag = x
                        End If
                        ' Every preview LED reacts to clicks, even one with no Tag.
                        AddHandler led.MouseDown, standardLedsClickHandler

                        fp.Controls.Add(led)
                    Next
                End If

                ' Caption with the module's ToString text, placed 22 px above the panel's bottom
                ' edge.
                Dim devTypeLb As New Label
                devTypeLb.Top = fp.Height - 22
                devTypeLb.AutoSize = True
                devTypeLb.Text = Me.ToString
                devTypeLb.BackColor = Color.White
                devTypeLb.ForeColor = Color.Black
                ' With a 500-wide panel, Left is 250 - 40 = 210; the Double result is converted to
                ' Integer on assignment.
                devTypeLb.Left = (fp.Width / 2) - 40
                fp.Controls.Add(devTypeLb)
                ' Scaling shrinks the panel and all its children, including the caption, to 70%.
                ' Scale also scales location, so the position is set only afterwards to keep it
                ' unscaled.
                fp.Scale(New SizeF(0.7, 0.7))

                ' A 200-high panel becomes 140 high after scaling. At position.Y 0 it is placed at
                ' y 10, and top grows by 150.
                fp.Left = posX
                fp.Top = Y + top
                top += fp.Height + 10

            End If
        Next
        ' Only the panels' heights plus 10 px each are included, not position.Y; callers add the
        ' result to their own offset.
        Return top
    End Function

End Class
