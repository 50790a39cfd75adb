''' <summary>
''' Holds an LED's index, parent id and device id together with the GuiLed control that draws it.
''' GuiPosition and GuiControl carry XmlIgnore, so XML serialization skips the on-screen position
''' and control and keeps only the numeric ids. ParentID and DeviceId are stored independently;
''' nothing in the class links them.
''' </summary>
Public Class LedControl
	Private _guiPosition As Point
	Private _guiControl As GuiLed
	Private _index As Integer
	Private _parentID As Integer
	Private _deviceId As Integer

    Public Property DeviceId() As Integer
        Get
            Return _deviceId
        End Get
        Set(ByVal value As Integer)
            _deviceId = value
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
Public Property GuiControl() As GuiLed
		Get
			Return _guiControl
		End Get
		Set(ByVal Value As GuiLed)
			_guiControl = Value
		End Set
	End Property

	Public Property Index() As Integer
		Get
			Return _index
		End Get
		Set(ByVal Value As Integer)
			_index = Value
		End Set
	End Property

	Public Property ParentID() As Integer
		Get
			Return _parentID
		End Get
		Set(ByVal Value As Integer)
			_parentID = Value
		End Set
	End Property
End Class
