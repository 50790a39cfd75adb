' Models one text label on a device's LCD, mirrored by a GuiGroupLabelLcd control. Setting Label
' pushes the text to that control through RefreshGuiControl when one is attached. GuiPosition and
' GuiControl carry XmlIgnore, so the serialized form holds none of the on-screen state.
Partial Public Class GroupLabelLcd
    Private _label As String

    Private _guiPosition As Point
    Private _guiControl As GuiGroupLabelLcd

    Private _index As Integer

    Private _deviceName As String
    Private _deviceId As Integer

    Public Property DeviceId() As Integer
        Get
            Return _deviceId
        End Get
        Set(ByVal Value As Integer)
            _deviceId = Value
        End Set
    End Property

    Public Property DeviceName() As String
        Get
            Return _deviceName
        End Get
        Set(ByVal Value As String)
            _deviceName = Value
        End Set
    End Property


    Public Property Label() As String
        Get
            Return _label
        End Get
        Set(ByVal Value As String)
            _label = Value
            RefreshGuiControl()
        End Set
    End Property


    <Xml.Serialization.XmlIgnore()> _
    Public Property GuiPosition() As Point
        Get
            Return _guiPosition
        End Get
        Set(ByVal Value As Point)
            _guiPosition = Value
        End Set
    End Property

    <Xml.Serialization.XmlIgnore()> _
    Public Property GuiControl() As GuiGroupLabelLcd
        Get
            Return _guiControl
        End Get
        Set(ByVal Value As GuiGroupLabelLcd)
            _guiControl = Value
        End Set
    End Property

    Sub RefreshGuiControl()
        If GuiControl IsNot Nothing Then
            ' Only the control's Text changes. A label set before a control is attached shows only
            ' once this runs again.
            GuiControl.Text = Me.Label
        End If
    End Sub

    Public Property Index() As Integer
        Get
            Return _index
        End Get
        Set(ByVal Value As Integer)
            _index = Value
        End Set
    End Property

    Public Sub New()
        ' Starts empty rather than Nothing so that ToString can read Label.Length.
        _label = String.Empty
    End Sub

    Public Sub New(ByVal label As String)
        Me.New()
        Me.Label = label
    End Sub

    Public Overrides Function ToString() As String
        Dim ret = _index.ToString()
        ' With no label, the index is shown instead. DeviceId 2, DeviceName X, Index 4 and an
        ' empty label give [2-X] 4.
        If Label.Length > 0 Then ret = Label
        Return "[" & DeviceId.ToString() & "-" & DeviceName & "] " & ret
    End Function

End Class
