' Data object for one volume knob. Index is the only property left for XML serialization; the
' screen position and the linked GuiVolumeKnob are marked XmlIgnore and exist only in memory. A
' GuiVolumeKnob that holds this object in Tag paints its Index.
Imports System.Drawing
Imports System.Xml.Serialization
Imports System.Windows.Forms

Public Class VolumeKnob

    Private _guiPosition As Point
    Private _guiControl As GuiVolumeKnob
    Private _index As Integer
    ''' <summary>
    ''' The display position of the control
    ''' </summary>
    <XmlIgnore()> _
    Public Property GuiPosition As Point
        Get
            Return _guiPosition
        End Get
        Set(ByVal value As Point)
            _guiPosition = value
        End Set
    End Property

    <XmlIgnore()> _
    Public Property GuiControl As GuiVolumeKnob
        Get
            Return _guiControl
        End Get
        Set(ByVal value As GuiVolumeKnob)
            _guiControl = value
        End Set
    End Property

    Public Property Index As Integer
        Get
            Return _index
        End Get
        Set(ByVal value As Integer)
            _index = value
        End Set
    End Property

End Class
