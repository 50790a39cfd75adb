' Plain data holders for the web settings and the site view, with no logic beyond defaults,
' constructor chaining and one language lookup. DeviceButtonGUI holds a button's layout and text,
' and DeviceWebSettings holds page options. DataTree and DataTreeNode form a general tree whose
' nodes carry untyped Data. SiteOverview exposes such a tree as Places, and Place groups PlaceItem
' records that describe networked controllers. No ordering or shared state links these classes;
' callers decide what goes into each node's Data.
Imports System.Collections.Generic
Imports System.Drawing
Imports GeneralComm


Public Module WebGeneral

    ''' <summary>
    ''' Layout record for one on-screen button: index, position, size, caption, description, font,
    ''' colour and group.
    ''' </summary>
    Public Class DeviceButtonGUI
        Private _index As Integer
        ''' <summary>
        ''' The three-argument FromArgb sets full opacity, so the default is an opaque mid grey.
        ''' </summary>
        Private _color As Color = Color.FromArgb(128, 128, 128)
        Private _position As Point
        Private _dimensions As Size
        Private _caption As String
        Private _description As String
        Private _font As Font
        ''' <summary>
        ''' Stays 0 unless one of the constructors that take a groupID supplies another value.
        ''' </summary>
        Private _groupID As Integer = 0

        Public Property Index() As Integer
            Get
                Return _index
            End Get
            Set(ByVal value As Integer)
                _index = value
            End Set
        End Property

        Public Property Color() As Color
            Get
                Return _color
            End Get
            Set(ByVal value As Color)
                _color = value
            End Set
        End Property
        Public Property Position() As Point
            Get
                Return _position
            End Get
            Set(ByVal value As Point)
                _position = value
            End Set
        End Property
        Public Property Dimensions() As Size
            Get
                Return _dimensions
            End Get
            Set(ByVal value As Size)
                _dimensions = value
            End Set
        End Property
        Public Property Caption() As String
            Get
                Return _caption
            End Get
            Set(ByVal value As String)
                _caption = value
            End Set
        End Property
        Public Property Description() As String
            Get
                Return _description
            End Get
            Set(ByVal value As String)
                _description = value
            End Set
        End Property
        Public Property Font() As Font
            Get
                Return _font
            End Get
            Set(ByVal value As Font)
                _font = value
            End Set
        End Property
        Public Property GroupID() As Integer
            Get
                Return _groupID
            End Get
            Set(ByVal value As Integer)
                _groupID = value
            End Set
        End Property

        ''' <summary>
        ''' Description starts as a copy of the caption, so buttons built with this overload show
        ''' the same text in both properties.
        ''' </summary>
        Public Sub New(ByVal index As Integer, ByVal position As Point, ByVal dimensions As Size, ByVal caption As String, ByVal font As Font)
            Me.Index = index
            Me.Position = position
            Me.Dimensions = dimensions
            Me.Caption = caption
            Me.Description = caption
            Me.Font = font
        End Sub
        Public Sub New(ByVal index As Integer, ByVal position As Point, ByVal dimensions As Size, ByVal caption As String, ByVal font As Font, ByVal groupID As Integer)
            Me.New(index, position, dimensions, caption, font)
            Me.GroupID = groupID
        End Sub
        ''' <summary>
        ''' Runs the shorter constructors first, which set Description to the caption, and then
        ''' overwrites it with the given description.
        ''' </summary>
        Public Sub New(ByVal index As Integer, ByVal position As Point, ByVal dimensions As Size, ByVal caption As String, ByVal description As String, ByVal font As Font, ByVal groupID As Integer)
            Me.New(index, position, dimensions, caption, font, groupID)
            Me.Description = description
        End Sub
    End Class
    ''' <summary>
    ''' Web page options; every field has a default, so a new instance is usable before any property
    ''' is set.
    ''' </summary>
    Public Class DeviceWebSettings
        Private _enabled As Boolean = True
        Private _language As Globals.Language = Globals.Language.English
        ''' <summary>
        ''' Built by plain string concatenation, so the folder value must already end with a path
        ''' separator for the path to be valid.
        ''' </summary>
        Private _logoFilePath As String = frmMain.GLTelvilorFilesFolder & "TelvilorLogo.png"
        Private _logoURL As String = "http://www.vendor.example"
        Private _roomName As String = "Room 1"
        Private _colorSchem As String = "DEFAULT"
        Private _keypadSlaveModelName As String = "RC-63"
        Private _weekStart As String = "Monday"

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
        ''' Reads and writes the full path held in _logoFilePath, not only a file name.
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
        ''' Maps the Language enum to a culture tag, for example German gives "de-DE". Portuguese
        ''' maps to the Brazilian tag, and Chinese maps to the older neutral name "zh-CHS" rather
        ''' than a region tag. Any value not listed returns an empty string, so callers must handle
        ''' "" as no culture.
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
                    Return String.Empty
            End Select
        End Function
    End Class

    ''' <summary>
    ''' Tree node with a parent link, a child list and an untyped payload. Parent and Nodes are
    ''' separate fields: adding a node to Nodes does not set its Parent, and setting Parent does not
    ''' add the node to that parent's list, so callers must update both.
    ''' </summary>
    Public Class DataTreeNode
        Private _parent As DataTreeNode = Nothing
        Private _nodes As New List(Of DataTreeNode)
        Private _data As Object = Nothing
        Public Property Parent() As DataTreeNode
            Get
                Return _parent
            End Get
            Set(ByVal value As DataTreeNode)
                _parent = value
            End Set
        End Property
        ''' <summary>
        ''' Only the list reference is read-only; callers add and remove children directly on the
        ''' returned list.
        ''' </summary>
        Public ReadOnly Property Nodes() As List(Of DataTreeNode)
            Get
                Return _nodes
            End Get
        End Property
        Public Property Data() As Object
            Get
                Return _data
            End Get
            Set(ByVal value As Object)
                _data = value
            End Set
        End Property
        ''' <summary>
        ''' True whenever no parent is set, so a detached node made with the parameterless
        ''' constructor also counts as a root.
        ''' </summary>
        Public ReadOnly Property IsRoot() As Boolean
            Get
                Return _parent Is Nothing
            End Get
        End Property
        Public Sub New()
        End Sub
        ''' <summary>
        ''' Records the parent link only and does not add this node to parent.Nodes.
        ''' </summary>
        Public Sub New(ByVal parent As DataTreeNode, ByVal data As Object)
            Me.New()
            _parent = parent
            _data = data
        End Sub

    End Class
    ''' <summary>
    ''' Wraps one root node, created in the constructor with Nothing as its data; Root has no
    ''' setter, so the root cannot be replaced.
    ''' </summary>
    Public Class DataTree
        Private _root As DataTreeNode
        Public ReadOnly Property Root() As DataTreeNode
            Get
                Return _root
            End Get
        End Property

        Public Sub New()
            _root = New DataTreeNode()
        End Sub
    End Class
    ''' <summary>
    ''' One device entry in a Place, with its name, addresses, Ethernet port, version and controller
    ''' type; Item can hold any related object.
    ''' </summary>
    Public Class PlaceItem
        Public Enum ItemTypes
            UNDEFINED = 0
            CONTROLLER = 1
        End Enum

        Private _type As ItemTypes = ItemTypes.UNDEFINED
        Private _name As String = String.Empty

        Private _item As Object = Nothing
        Private _macAddress As MACAddress = Nothing
        Private _ipAddress As IPAddress = Nothing
        ''' <summary>
        ''' Nothing assigned to an Integer yields 0, so the port starts at 0 until it is set.
        ''' </summary>
        Private _EthPort As Integer = Nothing
        Private _version As Version = Nothing
        ''' <summary>
        ''' Not initialised, so it defaults to 0.
        ''' </summary>
        Private _controllerType As Byte


        Public Property Type() As ItemTypes
            Get
                Return _type
            End Get
            Set(ByVal value As ItemTypes)
                _type = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return _name
            End Get
            Set(ByVal value As String)
                _name = value
            End Set
        End Property

        Public Property Item() As Object
            Get
                Return _item
            End Get
            Set(ByVal value As Object)
                _item = value
            End Set
        End Property

        Public Property MACAddress() As MACAddress
            Get
                Return _macAddress
            End Get
            Set(ByVal value As MACAddress)
                _macAddress = value
            End Set
        End Property

        Public Property IPAddress() As IPAddress
            Get
                Return _ipAddress
            End Get
            Set(ByVal value As IPAddress)
                _ipAddress = value
            End Set
        End Property

        Public Property EthPort() As Integer
            Get
                Return _EthPort
            End Get
            Set(ByVal value As Integer)
                _EthPort = value
            End Set
        End Property
        Public Property Version() As Version
            Get
                Return _version
            End Get
            Set(ByVal value As Version)
                _version = value
            End Set
        End Property
        Public Property ControllerType() As Byte
            Get
                Return _controllerType
            End Get
            Set(ByVal value As Byte)
                _controllerType = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' A named location holding a list of PlaceItem entries.
    ''' </summary>
    Public Class Place
        Private _name As String = ""
        Private _items As New List(Of PlaceItem)

        Public Property Name() As String
            Get
                Return _name
            End Get
            Set(ByVal value As String)
                _name = value
            End Set
        End Property
        ''' <summary>
        ''' Returns the live list, so changes made by callers change this Place's contents.
        ''' </summary>
        Public ReadOnly Property Items() As List(Of PlaceItem)
            Get
                Return _items
            End Get
        End Property


        Public Sub New()
        End Sub
        ''' <summary>
        ''' Assigns the field directly, giving the same result as setting Name.
        ''' </summary>
        Public Sub New(ByVal name As String)
            Me.New()
            Me._name = name
        End Sub

    End Class

    ''' <summary>
    ''' Holds the site hierarchy as a DataTree; the field initialiser creates an empty tree, so
    ''' Places is never Nothing until a caller assigns Nothing.
    ''' </summary>
    Public Class SiteOverview
        Private _places As New DataTree()

        Public Property Places() As DataTree
            Get
                Return _places
            End Get
            Set(ByVal value As DataTree)
                ' Replaces the whole tree; references to the old Root held elsewhere no longer
                ' belong to this overview.
                _places = value
            End Set
        End Property

        Public Sub New()

        End Sub
    End Class

End Module
