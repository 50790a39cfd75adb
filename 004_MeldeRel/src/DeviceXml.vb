' Describes a device for XmlSerializer. The root DeviceXml holds the device's ports, its panels
' and a set of capability flags, and each Panel holds arrays of the controls drawn on it. Geometry
' and colours are kept in Point, Size and ARGB Integer fields marked XmlIgnore. Paired String
' properties turn them into comma-separated values such as Position="10,5" or Color="255,0,0", and
' turn those values back into the fields. XmlSerializer constructs each object first, so field
' initializers act as defaults for any attribute or element the XML omits. It then calls the
' String setters, which fill the ignored backing fields.
Imports System.Xml.Serialization
Imports System.IO
''' <summary>
''' Root element of the document. Each public field without an XML attribute becomes a child element
''' named after the field, and each array becomes a wrapper element holding one element per item.
''' </summary>
Public Class DeviceXml

#Region " Ports "

    ''' <summary>
    ''' One item of the Ports wrapper, written as &lt;Port Id=".." Name=".." Type=".." /&gt;. Name
    ''' and Type stay Nothing when their attribute is absent.
    ''' </summary>
    Public Class Port
        <XmlAttribute("Id")> _
        Public Id As Integer                    'Port Id
        <XmlAttribute("Name")> _
        Public Name As String                   'Port Name, For Fixed Ports
        <XmlAttribute("Type")> _
        Public Type As String                   'Port Type
    End Class

#End Region

#Region " Panel "

    ''' <summary>
    ''' Serialized as &lt;Ports&gt; containing &lt;Port&gt; elements. If the wrapper is missing, the
    ''' array is left Nothing rather than empty.
    ''' </summary>
    Public Ports() As Port
    ''' <summary>
    ''' Serialized as &lt;Panels&gt; with one &lt;Panel&gt; element per panel, each read into the
    ''' nested Panel class.
    ''' </summary>
    Public Panels() As Panel

    ''' <summary>
    ''' Plain Integer written as a &lt;MasterSlaveType&gt; element. Nothing in this class interprets
    ''' or limits its value.
    ''' </summary>
    Public MasterSlaveType As Integer  ' REP /ADD

    ''' <summary>
    ''' Control positions are stored relative to the panel container, while _panelPosition places
    ''' the panel itself, so the two are separate coordinate spaces.
    ''' </summary>
    Public Class Panel

#Region " Button "
        '<XmlSample>
        '<Panel>
        '   <Type>FrontPanel</Type>
        '   <Size>250,190</Size>
        '   <Buttons>
        '     <Button Id="1" Size="35,17" Position="10,5" Caption="" />
        '     <Button Id="2" Size="35,17" Position="50,5" Caption="" />
        '   </Buttons>
        '</Panel>


        Public Class Button
            ''' <summary>
            ''' Every Button member is an attribute of &lt;Button&gt;. XmlSerializer parses the
            ''' Integer and Boolean attributes itself, so a value such as Id="x" makes Deserialize
            ''' throw InvalidOperationException.
            ''' </summary>
            <XmlAttribute("Id")> _
            Public Id As Integer                ' Button Id
            <XmlAttribute("FixedLabel")> _
            Public FixedLabel As String = String.Empty
            <XmlAttribute("Group")> _
            Public Group As Integer             ' Button Group
            <XmlAttribute("Configurable")> _
            Public Configurable As Boolean = True  ' Can be configured in FPC?

            <XmlAttribute("Switcher")> _
            Public Switcher As Boolean = False  ' Probably should be "configurable", but we need it horizontal. 
            ' K-Config implementation
            ' Set to configurable so there will be a label in the panel
            <XmlIgnore()> _
            Public _position As Point           ' Relative to panel container
            ''' <summary>
            ''' Exposes _position as "X,Y". For example, _position = (10, 5) reads back as "10,5".
            ''' </summary>
            <XmlAttribute("Position")> _
            Public Property Position() As String
                Get
                    Return _position.X & "," & _position.Y
                End Get
                Set(ByVal Value As String)
                    ' Splitting "10,5" on the comma gives {"10", "5"}.
                    Dim values() As String = Value.Split(New Char() {","c})
                    ' A value with one or three parts fails this check and leaves _position
                    ' unchanged, without raising an error.
                    If values.Length = 2 Then
                        ' CInt throws InvalidCastException on a non-numeric part; during
                        ' Deserialize this surfaces wrapped in InvalidOperationException. X is
                        ' assigned before Y is parsed, so a bad Y leaves the new X in place.
                        _position.X = CInt(values(0))
                        _position.Y = CInt(values(1))
                    End If
                End Set
            End Property
            ''' <summary>
            ''' Returns text such as "Button 3" for Id 3. This is what list controls and debugger
            ''' displays show for the object.
            ''' </summary>
            Public Overrides Function ToString() As String
                Return "Button " + Id.ToString
            End Function
            ''' <summary>
            ''' Same comma format and same rules as Position, but for Width,Height. For example,
            ''' "35,17" sets _size to 35 wide and 17 high.
            ''' </summary>
            <XmlAttribute("Size")> _
           Public Property Size() As String
                Get
                    Return _size.Width & "," & _size.Height
                End Get
                Set(ByVal Value As String)
                    Dim values() As String = Value.Split(New Char() {","c})
                    If values.Length = 2 Then
                        _size.Width = CInt(values(0))
                        _size.Height = CInt(values(1))
                    End If
                End Set
            End Property
            ''' <summary>
            ''' Starts at 0,0, so a Button read without a Size attribute writes back Size="0,0".
            ''' </summary>
            <XmlIgnore()> _
            Public _size As Size                ' Button Size
            <XmlAttribute("HasLabel")> _
            Public HasLabel As Boolean          ' Label Under Button
            ''' <summary>
            ''' Kept as an Integer rather than a Boolean, and defaults to 1 when the attribute is
            ''' absent. Nothing here restricts it to 0 or 1.
            ''' </summary>
            <XmlAttribute("RGBEn")> _
            Public RGBEn As Integer = 1         ' 1 = enabled, 0 = disabled
        End Class

#End Region

#Region " Labels "

        ''' <summary>
        ''' Follows the Button geometry pattern: Position and Size attributes backed by _position
        ''' and _size, with the same two-part parsing and the same silent ignore of malformed
        ''' values.
        ''' </summary>
        Public Class Label
            <XmlAttribute("Id")> _
            Public Id As Integer                  ' Label Id
            <XmlAttribute("FixedLabel")> _
            Public FixedLabel As String = String.Empty  ' Fixed Label (String.Empty means no fixed label)
            <XmlIgnore()> _
            Public _position As Point             ' Relative to panel container
            Public Overrides Function ToString() As String
                Return "Label " + Id.ToString
            End Function
            <XmlAttribute("Position")> _
            Public Property Position() As String
                Get
                    Return _position.X & "," & _position.Y
                End Get
                Set(ByVal Value As String)
                    Dim values() As String = Value.Split(New Char() {","c})
                    If values.Length = 2 Then
                        _position.X = CInt(values(0))
                        _position.Y = CInt(values(1))
                    End If
                End Set
            End Property
            <XmlAttribute("Size")> _
            Public Property Size() As String
                Get
                    Return _size.Width & "," & _size.Height
                End Get
                Set(ByVal Value As String)
                    Dim values() As String = Value.Split(New Char() {","c})
                    If values.Length = 2 Then
                        _size.Width = CInt(values(0))
                        _size.Height = CInt(values(1))
                    End If
                End Set
            End Property
            <XmlIgnore()> _
            Public _size As Size
        End Class

#End Region

#Region " Knob "

        ''' <summary>
        ''' Carries a value range in MinVal and MaxVal. This class does not check that MinVal &lt;=
        ''' MaxVal.
        ''' </summary>
        Public Class Knob
            <XmlAttribute("Id")> _
            Public Id As Integer                  ' Knob Id
            <XmlAttribute("MinVal")> _
            Public MinVal As Integer              ' Min value
            <XmlAttribute("MaxVal")> _
            Public MaxVal As Integer              ' Max value
            <XmlAttribute("Name")> _
            Public Name As String = String.Empty  ' Name
            ''' <summary>
            ''' Defaults to False, the opposite of Button.Configurable, so a Knob is configurable
            ''' only when the XML sets the attribute to true.
            ''' </summary>
            <XmlAttribute("Configurable")> _
            Public Configurable As Boolean = False
            <XmlIgnore()> _
            Public _position As Point             ' Relative to panel container
            <XmlAttribute("Position")> _
            Public Property Position() As String
                Get
                    Return _position.X & "," & _position.Y
                End Get
                Set(ByVal Value As String)
                    Dim values() As String = Value.Split(New Char() {","c})
                    If values.Length = 2 Then
                        _position.X = CInt(values(0))
                        _position.Y = CInt(values(1))
                    End If
                End Set
            End Property
            <XmlAttribute("Size")> _
            Public Property Size() As String
                Get
                    Return _size.Width & "," & _size.Height
                End Get
                Set(ByVal Value As String)
                    Dim values() As String = Value.Split(New Char() {","c})
                    If values.Length = 2 Then
                        _size.Width = CInt(values(0))
                        _size.Height = CInt(values(1))
                    End If
                End Set
            End Property
            <XmlIgnore()> _
            Public _size As Size
        End Class

#End Region

#Region " Frames "

        ''' <summary>
        ''' Adds a Color attribute on top of the Position/Size pattern. Label is written as an
        ''' attribute and defaults to String.Empty.
        ''' </summary>
        Public Class Frame
            <XmlAttribute("Id")> _
            Public Id As Integer                  ' Frame Id
            <XmlAttribute("Border")> _
            Public Border As Integer              ' Number of border types
            <XmlAttribute("Label")> _
            Public Label As String = String.Empty
            <XmlIgnore()> _
            Public _position As Point             ' Relative to panel container
            Public Overrides Function ToString() As String
                Return "Frame " + Id.ToString
            End Function
            <XmlAttribute("Position")> _
            Public Property Position() As String
                Get
                    Return _position.X & "," & _position.Y
                End Get
                Set(ByVal Value As String)
                    Dim values() As String = Value.Split(New Char() {","c})
                    If values.Length = 2 Then
                        _position.X = CInt(values(0))
                        _position.Y = CInt(values(1))
                    End If
                End Set
            End Property
            <XmlAttribute("Size")> _
            Public Property Size() As String
                Get
                    Return _size.Width & "," & _size.Height
                End Get
                Set(ByVal Value As String)
                    Dim values() As String = Value.Split(New Char() {","c})
                    If values.Length = 2 Then
                        _size.Width = CInt(values(0))
                        _size.Height = CInt(values(1))
                    End If
                End Set
            End Property
            <XmlIgnore()> _
            Public _size As Size
            ''' <summary>
            ''' Exposes the packed ARGB value in _color as "R,G,B". Alpha is not written out, and it
            ''' is forced to 255 when the value is read in.
            ''' </summary>
            <XmlAttribute("Color")> _
            Public Property Color() As String
                Get
                    ' Color.FromArgb(Integer) unpacks the 32-bit value. With the default _color of
                    ' 0, the getter returns "0,0,0".
                    Dim frameColor As System.Drawing.Color = System.Drawing.Color.FromArgb(_color)
                    Return frameColor.R & "," & frameColor.G & "," & frameColor.B
                End Get
                Set(ByVal Value As String)
                    Dim values() As String = Value.Split(New Char() {","c})
                    ' Only an exact three-part value is accepted. Anything else leaves _color
                    ' untouched.
                    If values.Length = 3 Then
                        ' For example, "255,0,0" becomes FromArgb(255, 255, 0, 0), and ToArgb
                        ' stores &HFFFF0000, which is -65536. Any part outside 0-255 makes
                        ' FromArgb throw ArgumentException.
                        Dim frameColor As System.Drawing.Color = System.Drawing.Color.FromArgb(255, CInt(values(0)), CInt(values(1)), CInt(values(2)))
                        _color = frameColor.ToArgb()
                    End If
                End Set
            End Property
            ''' <summary>
            ''' Stored as a signed Integer, so every colour set through the setter is negative:
            ''' alpha 255 sets the top bit.
            ''' </summary>
            <XmlIgnore()> _
            Public _color As Integer
        End Class

#End Region

#Region " LEDs "

        ''' <summary>
        ''' Holds two colours, each stored and converted exactly like Frame.Color. ParentId and
        ''' ParentType are kept as given; nothing in this class resolves or checks them.
        ''' </summary>
        Public Class Led
            <XmlAttribute("Id")> _
            Public Id As Integer                ' Led Id
            <XmlAttribute("ParentId")> _
            Public ParentId As Integer          ' Parent Id
            <XmlAttribute("ParentType")> _
            Public ParentType As String         ' Parent Type
            <XmlIgnore()> _
            Public _position As Point           ' Relative to panel container
            <XmlAttribute("Position")> _
            Public Property Position() As String
                Get
                    Return _position.X & "," & _position.Y
                End Get
                Set(ByVal Value As String)
                    Dim values() As String = Value.Split(New Char() {","c})
                    If values.Length = 2 Then
                        _position.X = CInt(values(0))
                        _position.Y = CInt(values(1))
                    End If
                End Set
            End Property
            <XmlAttribute("Size")> _
            Public Property Size() As String
                Get
                    Return _size.Width & "," & _size.Height
                End Get
                Set(ByVal Value As String)
                    Dim values() As String = Value.Split(New Char() {","c})
                    If values.Length = 2 Then
                        _size.Width = CInt(values(0))
                        _size.Height = CInt(values(1))
                    End If
                End Set
            End Property
            <XmlIgnore()> _
            Public _size As Size
            ''' <summary>
            ''' Writes _enabledColor by the same "R,G,B" conversion as Frame.Color. For example,
            ''' "0,255,0" stores &amp;HFF00FF00.
            ''' </summary>
            <XmlAttribute("EnabledColor")> _
            Public Property EnabledColor() As String
                Get
                    Dim ledColor As Color = Color.FromArgb(_enabledColor)
                    Return ledColor.R & "," & ledColor.G & "," & ledColor.B
                End Get
                Set(ByVal Value As String)
                    Dim values() As String = Value.Split(New Char() {","c})
                    If values.Length = 3 Then
                        Dim ledColor As Color = Color.FromArgb(255, CInt(values(0)), CInt(values(1)), CInt(values(2)))
                        _enabledColor = ledColor.ToArgb()
                    End If
                End Set
            End Property
            <XmlIgnore()> _
            Public _enabledColor As Integer      ' Enabled Color (ARGB)
            ''' <summary>
            ''' Independent of EnabledColor. If the DisabledColor attribute is missing,
            ''' _disabledColor stays 0 and the getter reports "0,0,0".
            ''' </summary>
            <XmlAttribute("DisabledColor")> _
            Public Property DisabledColor() As String
                Get
                    Dim ledColor As Color = Color.FromArgb(_disabledColor)
                    Return ledColor.R & "," & ledColor.G & "," & ledColor.B
                End Get
                Set(ByVal Value As String)
                    Dim values() As String = Value.Split(New Char() {","c})
                    If values.Length = 3 Then
                        Dim ledColor As Color = Color.FromArgb(255, CInt(values(0)), CInt(values(1)), CInt(values(2)))
                        _disabledColor = ledColor.ToArgb()
                    End If
                End Set
            End Property
            <XmlIgnore()> _
            Public _disabledColor As Integer     ' Disabled Color (ARGB)
        End Class

#End Region

#Region " CheckBoxes "

        ''' <summary>
        ''' Has a Position attribute but no Size attribute or backing _size. FunctionName is read
        ''' from and written to the attribute named Function.
        ''' </summary>
        Public Class CheckBox
            <XmlAttribute("Id")> _
            Public Id As Integer                  ' CheckBox Id
            <XmlAttribute("Name")> _
            Public Name As String
            <XmlAttribute("Function")> _
            Public FunctionName As String
            <XmlIgnore()> _
            Public _position As Point             ' Relative to panel container
            <XmlAttribute("Position")> _
            Public Property Position() As String
                Get
                    Return _position.X & "," & _position.Y
                End Get
                Set(ByVal Value As String)
                    Dim values() As String = Value.Split(New Char() {","c})
                    If values.Length = 2 Then
                        _position.X = CInt(values(0))
                        _position.Y = CInt(values(1))
                    End If
                End Set
            End Property
        End Class

#End Region

#Region " Sliders "

        ''' <summary>
        ''' Combines Knob's MinVal/MaxVal range with a Function attribute mapped to FunctionName,
        ''' plus the usual Position and Size pair.
        ''' </summary>
        Public Class Slider
            <XmlAttribute("Id")> _
            Public Id As Integer                  ' Slider Id
            <XmlAttribute("MinVal")> _
            Public MinVal As Integer              ' Min value
            <XmlAttribute("MaxVal")> _
            Public MaxVal As Integer              ' Max value
            <XmlAttribute("Name")> _
            Public Name As String                 ' Name
            <XmlAttribute("Function")> _
            Public FunctionName As String         ' Function Name
            <XmlIgnore()> _
            Public _position As Point             ' Relative to panel container
            <XmlAttribute("Position")> _
            Public Property Position() As String
                Get
                    Return _position.X & "," & _position.Y
                End Get
                Set(ByVal Value As String)
                    Dim values() As String = Value.Split(New Char() {","c})
                    If values.Length = 2 Then
                        _position.X = CInt(values(0))
                        _position.Y = CInt(values(1))
                    End If
                End Set
            End Property
            <XmlAttribute("Size")> _
            Public Property Size() As String
                Get
                    Return _size.Width & "," & _size.Height
                End Get
                Set(ByVal Value As String)
                    Dim values() As String = Value.Split(New Char() {","c})
                    If values.Length = 2 Then
                        _size.Width = CInt(values(0))
                        _size.Height = CInt(values(1))
                    End If
                End Set
            End Property
            <XmlIgnore()> _
            Public _size As Size
        End Class

#End Region

        ''' <summary>
        ''' Written as a &lt;PanelType&gt; child element rather than an attribute, because it
        ''' carries no XmlAttribute. ToString returns it.
        ''' </summary>
        Public PanelType As String              ' Panel Type

        <XmlIgnore()> _
        Public _panelSize As Size               ' Panel Size
        ''' <summary>
        ''' Unlike the control Size attributes, the panel size is a child element, e.g.
        ''' &lt;PanelSize&gt;250,190&lt;/PanelSize&gt;. It is parsed by the same two-part rule.
        ''' </summary>
        <XmlElement("PanelSize")> _
        Public Property PanelSize() As String
            Get
                Return _panelSize.Width & "," & _panelSize.Height
            End Get
            Set(ByVal Value As String)
                Dim values() As String = Value.Split(New Char() {","c})
                If values.Length = 2 Then
                    _panelSize.Width = CInt(values(0))
                    _panelSize.Height = CInt(values(1))
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public _panelPosition As Point               'Panel Position
        ''' <summary>
        ''' Places the panel itself, written as &lt;PanelPosition&gt;X,Y&lt;/PanelPosition&gt;. A
        ''' missing element leaves _panelPosition at 0,0.
        ''' </summary>
        <XmlElement("PanelPosition")> _
        Public Property PanelPosition() As String
            Get
                Return _panelPosition.X & "," & _panelPosition.Y
            End Get
            Set(ByVal Value As String)
                Dim values() As String = Value.Split(New Char() {","c})
                If values.Length = 2 Then
                    _panelPosition.X = CInt(values(0))
                    _panelPosition.Y = CInt(values(1))
                End If
            End Set
        End Property

        ''' <summary>
        ''' Returns Nothing when no PanelType element was read.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return PanelType
        End Function

        ''' <summary>
        ''' Despite its leading underscore, this field is not ignored. It is serialized as a
        ''' &lt;PanelTitle&gt; element with Name, Position and Size attributes, and stays Nothing if
        ''' the element is absent.
        ''' </summary>
        <XmlElement("PanelTitle")> _
        Public _panelTitle As PanelTitle
        Public Class PanelTitle
            <XmlAttribute("Name")> _
            Public Name As String = "Front Panel"
            <XmlIgnore()> _
            Public _position As Point           ' Relative to panel container
            <XmlAttribute("Position")> _
            Public Property Position() As String
                Get
                    Return _position.X & "," & _position.Y
                End Get
                Set(ByVal Value As String)
                    Dim values() As String = Value.Split(New Char() {","c})
                    If values.Length = 2 Then
                        _position.X = CInt(values(0))
                        _position.Y = CInt(values(1))
                    End If
                End Set
            End Property
            <XmlAttribute("Size")> _
           Public Property Size() As String
                Get
                    Return _size.Width & "," & _size.Height
                End Get
                Set(ByVal Value As String)
                    Dim values() As String = Value.Split(New Char() {","c})
                    If values.Length = 2 Then
                        _size.Width = CInt(values(0))
                        _size.Height = CInt(values(1))
                    End If
                End Set
            End Property
            <XmlIgnore()> _
            Public _size As Size                ' Title Size
        End Class

        ''' <summary>
        ''' Each array is read from a wrapper element named after the field (Buttons, Labels, Knobs,
        ''' Leds, Frames, Checkboxes, Sliders). Each wrapper contains elements named after the class
        ''' (Button, Label, and so on). A missing wrapper leaves the array Nothing rather than
        ''' empty, so callers need a null check before iterating.
        ''' </summary>
        Public Buttons() As Button            ' Buttons list
        Public Labels() As Label              ' Different labels list
        Public Knobs() As Knob                ' Knobs list
        Public Leds() As Led                  ' Leds List
        Public Frames() As Frame              ' Frames
        ''' <summary>
        ''' Renames both the wrapper and the item elements, so the XML uses
        ''' &lt;Checkboxes&gt;&lt;Checkbox .../&gt;&lt;/Checkboxes&gt; instead of the field and
        ''' class names.
        ''' </summary>
        <XmlArray("Checkboxes"), XmlArrayItem("Checkbox")> _
        Public CheckBoxes As CheckBox()       ' CheckBoxes (Flash, Lamp etc.)
        ''' <summary>
        ''' Not renamed, so its XML form is &lt;Sliders&gt;&lt;Slider .../&gt;&lt;/Sliders&gt;, and
        ''' it is Nothing when that wrapper is missing.
        ''' </summary>
        Public Sliders As Slider()            ' Sliders
    End Class


#End Region

#Region " Properties "

    ''' <summary>
    ''' Each device field below is a child element of the root named after the field, e.g.
    ''' &lt;Model&gt;. Elements that are absent keep the initializer values shown here.
    ''' </summary>
    Public IconFileName As String               ' Device 32 x 32 icon file name
    Public PortsImageFileName As String         ' Image name of ports panel
    Public Model As String                      ' Device Model Name
    Public DeviceMountingType As String         ' Device Mounting Type
    Public Protocol As Integer                  ' Devive Protocol (2000=3000, 3000=5000, 0 = Unknown)
    ''' <summary>
    ''' An Integer rather than a Boolean, so the XML carries &lt;HasIRIn&gt;1&lt;/HasIRIn&gt; rather
    ''' than true or false.
    ''' </summary>
    Public HasIRIn As Integer = 0               ' IR in (0, 1)
    Public HasAdvancedFeatures As Boolean = True ' Advanced features (Quiet mode)
    Public HasExternalRAM As Boolean = False    ' Has External RAM, RC Devices don't have any
    Public HasKnetFunc As Boolean = True        ' Knet support (RC/SV devices except FC-6)
    'SV
    Public HasScheduling As Boolean = True
    ''' <summary>
    ''' The defaults differ: HasScheduling starts True, while HasActionLimit and NoBlink start
    ''' False. A file without these elements gets exactly those values.
    ''' </summary>
    Public HasActionLimit As Boolean = False
    Public NoBlink As Boolean = False
    Public Version As Integer = 0               ' 2-Shows buttons on top of slider in panels and enables more tymes secuences between set to get
    Public EdidPorts As Integer = 0
    ''' <summary>
    ''' Defaults to False, so transport options are off unless the file contains
    ''' &lt;SupportsTransportOptions&gt;true&lt;/SupportsTransportOptions&gt;.
    ''' </summary>
    Public SupportsTransportOptions As Boolean = False

#End Region

End Class
