' Models a project as a tree of places, items and devices that can be saved as XML and shown in a
' WinForms TreeView. ProjectTreeNode keeps the child list, the parent link and the permission
' flags. ProduceTreeNode turns each node into a TreeNode and can store that TreeNode back on the
' node, so each subclass's UpdateTreeNode can set the display text. ProjectTree owns the root and
' starts it with one "Control Room" place. Because Parent and TreeNode are not serialized,
' ValidateTree must run after loading to rebuild parent links before methods that walk up the
' tree, such as Level, SiblingOrder and TreeLocationId.
Imports System.Drawing.Drawing2D
Imports System.Xml.Serialization
Imports System.ComponentModel

Public Class ProjectTreeNode

    Private _parent As ProjectTreeNode
    Private _nodes As List(Of ProjectTreeNode)
    Private _treeNode As TreeNode
    Protected _imageIndex As Integer = 0
    Private _description As String
    Private _canErase As Boolean = True
    Private _canRename As Boolean = True
    Private _canModify As Boolean = True
    Private _toolTipText As String

    Public Property ToolTipText As String
        Get
            Return _toolTipText
        End Get
        Set(ByVal value As String)
            _toolTipText = value
        End Set
    End Property

    ''' <summary>
    ''' Left out of XML so serializing does not follow the child-to-parent cycle; after loading it
    ''' stays Nothing until ProjectTree.ValidateTree sets it again.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Parent() As ProjectTreeNode
        Get
            Return _parent
        End Get
        Set(ByVal value As ProjectTreeNode)
            _parent = value
        End Set
    End Property

    Public Property Nodes() As List(Of ProjectTreeNode)
        Get
            Return _nodes
        End Get
        Set(ByVal value As List(Of ProjectTreeNode))
            ' A Nothing assignment becomes an empty list, so after construction Nodes is not
            ' Nothing and callers can use Count and Add directly.
            If Not value Is Nothing Then
                _nodes = value
            Else
                _nodes = New List(Of ProjectTreeNode)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The WinForms node last built by ProduceTreeNode with doubleWayRef set; UpdateTreeNode
    ''' overrides write their display text into it.
    ''' </summary>
    <XmlIgnore()> _
    Public Property TreeNode() As TreeNode
        Get
            Return _treeNode
        End Get
        Set(ByVal value As TreeNode)
            _treeNode = value
        End Set
    End Property

    Public Overridable Property Description() As String
        Get
            Return _description
        End Get
        Set(ByVal value As String)
            _description = value
        End Set
    End Property

    Public Property CanErase As Boolean
        Get
            Return _canErase
        End Get
        Set(ByVal value As Boolean)
            _canErase = value
        End Set
    End Property

    Public Property CanRename() As Boolean
        Get
            Return _canRename
        End Get
        Set(ByVal value As Boolean)
            _canRename = value
        End Set
    End Property

    Public Property CanModify() As Boolean
        Get
            Return _canModify
        End Get
        Set(ByVal value As Boolean)
            _canModify = value
        End Set
    End Property
    ''''''''''''Functions''''''''''''

    Sub New()
        SetParent(Nothing)
        SetNodes(New List(Of ProjectTreeNode))
    End Sub

    Sub New(ByVal parent As ProjectTreeNode, ByVal nodes As List(Of ProjectTreeNode))
        SetParent(parent)
        SetNodes(nodes)
    End Sub


    Sub New(ByVal parent As ProjectTreeNode, ByVal nodes As List(Of ProjectTreeNode), ByVal canErase As Boolean, ByVal canRename As Boolean, ByVal canModify As Boolean)
        Me.New(parent, nodes)
        Me.CanErase = canErase
        Me.CanRename = canRename
        Me.CanModify = canModify
    End Sub

    Private Sub SetParent(ByVal value As ProjectTreeNode)
        Me.Parent = value
    End Sub

    Private Sub SetNodes(ByVal value As List(Of ProjectTreeNode))
        Me.Nodes = value
    End Sub

    ''' <summary>
    ''' Counts parent hops up to a node with no parent, so the root is 0 and a place under it is 1.
    ''' </summary>
    Public Function Level() As Integer
        ' returns the level of this node on the tree
        If Not Parent Is Nothing AndAlso TypeOf Parent Is ProjectTreeNode Then
            Return CType(Parent, ProjectTreeNode).Level + 1
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Position of this node in its parent's Nodes list, found by a linear search with Equals; -1
    ''' when there is no parent or this node is not in that list.
    ''' </summary>
    Public Function SiblingOrder() As Integer
        ' returns the order of this node on the tree
        If Not Parent Is Nothing AndAlso TypeOf Parent Is ProjectTreeNode Then
            For i As Integer = 0 To CType(Parent, ProjectTreeNode).Nodes.Count - 1
                If CType(Parent, ProjectTreeNode).Nodes(i).Equals(Me) Then Return i
            Next
            Return -1
        End If
        Return -1
    End Function

    ''' <summary>
    ''' Builds the path of sibling indices from the root down, one entry per level; the root has no
    ''' parent, so the first entry is -1. A device at index 2 under the first place gives [-1, 0,
    ''' 2], which is the format ProjectTree.RemoveNode expects.
    ''' </summary>
    Public Function TreeLocationId() As List(Of Integer)
        Dim locationId As New List(Of Integer)
        If Not Parent Is Nothing Then
            locationId.AddRange(CType(Parent, ProjectTreeNode).TreeLocationId)
        End If
        locationId.Add(SiblingOrder)
        Return locationId
    End Function

    ''' <summary>
    ''' Default label such as "1 : 0" (level, then sibling order); subclasses replace it with their
    ''' own text.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Me.Level & " : " & Me.SiblingOrder
    End Function

    Overridable Property ImageIndex As Integer
        Get
            Return _imageIndex
        End Get
        Set(ByVal value As Integer)
            _imageIndex = value
        End Set
    End Property

    ''' <summary>
    ''' Sets the parent link before inserting. Devices go to the front of the list and other nodes
    ''' to the end, so devices are listed before the other children. A Nothing argument is ignored.
    ''' </summary>
    Sub AddNode(ByVal ptn As ProjectTreeNode)
        If Not ptn Is Nothing Then
            ptn.Parent = Me
            If TypeOf ptn Is ProjectTreeDevice Then
                Nodes.Insert(0, ptn)
            Else
                Nodes.Add(ptn)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes the node only when this node is recorded as its parent.
    ''' </summary>
    Sub RemoveNode(ByVal ptn As ProjectTreeNode)
        If Not ptn Is Nothing AndAlso ptn.Parent.Equals(Me) Then
            Nodes.Remove(ptn)
        End If
    End Sub

    ''' <summary>
    ''' Builds the children's TreeNodes first, depth first, and passes them to the TreeNode
    ''' constructor. Tag points back to this node, so a TreeView selection can be mapped back to the
    ''' model.
    ''' </summary>
    Public Function ProduceTreeNode(Optional ByVal doubleWayRef As Boolean = True) As TreeNode
        Dim tn As TreeNode
        If Not Nodes Is Nothing AndAlso Nodes.Count > 0 Then

            Dim refs(Nodes.Count - 1) As TreeNode
            For i As Integer = 0 To Nodes.Count - 1
                refs(i) = Nodes(i).ProduceTreeNode(doubleWayRef)
            Next
            tn = New TreeNode(Me.ToString, refs)
        Else
            tn = New TreeNode(Me.ToString)
        End If
        tn.ImageIndex = ImageIndex
        tn.SelectedImageIndex = ImageIndex
        tn.ToolTipText = ToolTipText
        tn.Tag = Me
        ' With the two-way link, the node keeps the TreeNode and UpdateTreeNode may replace the
        ' ToString text; when it is False, the text stays ToString.
        If doubleWayRef Then
            TreeNode = tn
            UpdateTreeNode()
        End If
        Return tn
    End Function

    ''' <summary>
    ''' Does nothing in the base class; subclasses use it to refresh TreeNode.Text after the tree is
    ''' built or edited.
    ''' </summary>
    Overridable Sub UpdateTreeNode()

    End Sub
End Class

Public Class ProjectTreePlace
    Inherits ProjectTreeNode
    Private _name As String
    Sub New()

    End Sub
    Public Property Name() As String
        Get
            Return _name
        End Get
        Set(ByVal value As String)
            _name = value
        End Set
    End Property

    Overrides Property ImageIndex() As Integer
        Get
            Return _imageIndex
        End Get
        Set(ByVal value As Integer)
            _imageIndex = value
        End Set
    End Property

    ''' <summary>
    ''' A place is labelled by its Description, for example "Control Room".
    ''' </summary>
    Overrides Function ToString() As String
        Return Me.Description
    End Function

    Overrides Sub UpdateTreeNode()
        If Me.TreeNode Is Nothing Then Exit Sub
        TreeNode.Text = Me.ToString
    End Sub
End Class

Public Class ProjectTreeItem
    Inherits ProjectTreeNode

    Private _driver As New DriverManager.Driver
    Private _controlModule As ControlModule
    Sub New()

    End Sub

    Public ReadOnly Property Driver As DriverManager.Driver
        Get
            Return _driver
        End Get
    End Property

    Overrides Property ImageIndex() As Integer
        Get
            Return _imageIndex
        End Get
        Set(ByVal value As Integer)
            _imageIndex = value
        End Set
    End Property

    Public Property ControlModule() As ControlModule
        Get
            Return _controlModule
        End Get
        Set(ByVal value As ControlModule)
            _controlModule = value
        End Set
    End Property

    Overrides Sub UpdateTreeNode()
        If TreeNode Is Nothing OrElse ControlModule Is Nothing Then Exit Sub
        TreeNode.Text = ControlModule.ToString
    End Sub



    ''' <summary>
    ''' Shows the control module when one is assigned and the driver otherwise; UpdateTreeNode shows
    ''' only the control module.
    ''' </summary>
    Public Overrides Function ToString() As String
        If ControlModule Is Nothing Then
            Return Driver.ToString
        Else
            Return ControlModule.ToString
        End If

    End Function
End Class

Public Class ProjectTreeDevice
    Inherits ProjectTreeNode

    Private _driver As New DriverManager.DriverTreeNode
    ''' <summary>
    ''' Backs the overridden Description, so a device keeps its description in this field and not in
    ''' the base class field.
    ''' </summary>
    Private _description As String
    Private _port As String
    Private _deviceType As String

    Sub New()

    End Sub

    Overrides Property ImageIndex() As Integer
        Get
            Return _imageIndex
        End Get
        Set(ByVal value As Integer)
            _imageIndex = value
        End Set
    End Property

    Public Property DriverTreeNode() As DriverManager.DriverTreeNode
        Get
            Return _driver
        End Get
        Set(ByVal value As DriverManager.DriverTreeNode)
            _driver = value
        End Set
    End Property

    Overrides Property Description() As String
        Get
            Return _description
        End Get
        Set(ByVal value As String)
            _description = value
        End Set
    End Property

    ''' <summary>
    ''' Setting the type also picks the tree icon. Known types map to image indexes 3 to 13, and any
    ''' other string, including Nothing, maps to 14. Setting ImageIndex later overrides that choice.
    ''' </summary>
    Property DeviceType As String
        Get
            Return _deviceType
        End Get
        Set(ByVal value As String)
            _deviceType = value
            Select Case _deviceType
                Case "Projector"
                    _imageIndex = 3
                Case "Display"
                    _imageIndex = 4
                Case "DVD Player"
                    _imageIndex = 5
                Case "Switcher"
                    _imageIndex = 6
                Case "Scaler"
                    _imageIndex = 7
                Case "Matrix"
                    _imageIndex = 8
                Case "Media Player"
                    _imageIndex = 9
                Case "BD Player"
                    _imageIndex = 10
                Case "DOC Camera"
                    _imageIndex = 11
                Case "Audio Amplifier"
                    _imageIndex = 12
                Case "AV Receiver"
                    _imageIndex = 13
                Case Else
                    _imageIndex = 14
            End Select
        End Set
    End Property

    Property Port() As String
        Get
            Return _port
        End Get
        Set(ByVal value As String)
            _port = value
        End Set
    End Property

    ''' <summary>
    ''' Expects TreeNode to be set already, as ProduceTreeNode does before calling this. It shows
    ''' the description, while ToString gives the port.
    ''' </summary>
    Overrides Sub UpdateTreeNode()
        TreeNode.Text = _description
    End Sub



    Public Overrides Function ToString() As String
        Return _port
    End Function
End Class


Public Class ProjectTree
    Private _root As ProjectTreeNode

    Property Root() As ProjectTreeNode
        Get
            Return _root
        End Get
        Set(ByVal value As ProjectTreeNode)
            _root = value
        End Set
    End Property

    Sub New()
        InitTree()
    End Sub

    ''' <summary>
    ''' Replaces any existing tree with a plain root that holds a single "Control Room" place; the
    ''' root itself is never turned into a TreeNode.
    ''' </summary>
    Public Sub InitTree()
        Root = New ProjectTreeNode
        Dim pRoomCtrl As New ProjectTreePlace
        pRoomCtrl.Description = "Control Room"
        Root.AddNode(pRoomCtrl)
    End Sub

    Public Sub ValidateTree()
        ValidateNode(Root)
    End Sub

    ''' <summary>
    ''' Walks the whole tree depth first. For an item whose control module is a MasterController, it
    ''' runs the ID property setter again with the current value, first on the master and then on
    ''' each of its modules. It then relinks each child's Parent to the node that holds it, which is
    ''' needed after XML loading because Parent is not serialized.
    ''' </summary>
    Private Sub ValidateNode(ByVal p As ProjectTreeNode)
        If p Is Nothing OrElse p.Nodes Is Nothing Then Exit Sub
        If TypeOf p Is ProjectTreeItem Then

            Dim pti As ProjectTreeItem = p
            If Not pti.ControlModule Is Nothing AndAlso TypeOf pti.ControlModule Is MasterController Then

                Dim cm As MasterController = pti.ControlModule
                'make a list of control modules, master controller first
                Dim allCMList As New List(Of ControlModule)
                allCMList.Add(cm)
                For Each mod1 As ControlModule In cm.ControlModules
                    allCMList.Add(mod1)
                Next

                'correct any control modules id
                For Each cm1 As ControlModule In allCMList
                    cm1.ID = cm1.ID
                Next
            End If
        End If
        For Each pt As ProjectTreeNode In p.Nodes
            pt.Parent = p
            ValidateNode(pt)
        Next
    End Sub

    ''' <summary>
    ''' Follows a path from TreeLocationId and skips its first entry, which belongs to the root. For
    ''' [-1, 0, 2], the loop moves from the root to place 0 and then to child 2 of that place,
    ''' leaving sib as the place. It then removes index 2 from that place.
    ''' </summary>
    Function RemoveNode(ByVal locationId As List(Of Integer)) As Boolean
        Dim pt As ProjectTreeNode = Root
        Dim sib As ProjectTreeNode = Nothing

        'from the controlroom to the device parent selected
        Dim i As Integer = 0
        For i = 0 To locationId.Count - 2
            ' Stops with False when an index is past the end of the current child list, before any
            ' removal.
            If pt.Nodes.Count <= locationId(i + 1) Then
                Return False
            End If
            sib = pt
            pt = pt.Nodes(locationId(i + 1))
        Next

        ' A path with fewer than two entries never enters the loop, so nothing is removed and the
        ' result is False.
        If sib Is Nothing Then Return False
        ' After the loop, i equals locationId.Count - 1, so this uses the last index in the path.
        sib.Nodes.RemoveAt(locationId(i))
        Return True
    End Function

    ''' <summary>
    ''' Returns one TreeNode per top-level place, each with its subtree and two-way links set, ready
    ''' to add to a TreeView. Returns Nothing when there is no root or the root has no children.
    ''' </summary>
    Function GetTreeNodeArray() As TreeNode()

        'check if there are no places
        If Not Root Is Nothing AndAlso Not Root.Nodes Is Nothing AndAlso Root.Nodes.Count <> 0 Then
            Dim nd(Root.Nodes.Count - 1) As TreeNode
            For i As Integer = 0 To Root.Nodes.Count - 1
                nd(i) = Root.Nodes(i).ProduceTreeNode(True)
            Next
            Return nd
        Else
            Return Nothing
        End If
    End Function
End Class
