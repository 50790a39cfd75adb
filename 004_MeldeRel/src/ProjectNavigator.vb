' Keeps a Windows Forms tree view, tvSiteByLocation, in step with a ProjectTree model of places,
' controller items and port devices, and with the active MasterController's list of
' ControlModules. PopulateProjectTreeView rebuilds both trees from scratch, then places the
' master, its modules and each port that has a description under the first root node. Selecting a
' node makes its module the active one and raises activeControlModuleChanged. Add, delete, rename
' and same-as handlers change the model, the view and the controller objects together, then raise
' masterControllerChanged or activeControlModuleChanged for listeners. Mouse handlers provide
' drag-and-drop relocation, and the device menu actions open a connection dialog, check the
' connected model, then set an ID, switch buttons or firmware.
Imports KComm.KCommDelegates
Imports KMain
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO

''' <summary>
''' Four fields hold the state that every handler shares: the device folder, the active master, the
''' active module and the model tree. Each view node's Tag carries its model object
''' (ProjectTreePlace, ProjectTreeItem or ProjectTreeDevice), and most handlers choose what to do by
''' testing the Tag's type.
''' </summary>
Public Class ProjectNavigator


    ''' <summary>
    ''' Root folder for device XML files. The export and edit handlers read and write under its
    ''' Devices subfolder, and the add dialog receives it so it can list the available devices.
    ''' </summary>
    Private _mainDirectory As String

    Public Property MainDirectory() As String
        Get
            Return _mainDirectory
        End Get
        Set(ByVal value As String)
            _mainDirectory = value
        End Set
    End Property

    ''' <summary>
    ''' Updated by SelectProjectTreeItem whenever an item node, or a device under it, is selected.
    ''' The menu handlers that use ActiveControlModule therefore act on the module of the current
    ''' selection.
    ''' </summary>
    Private _activeControlModule As ControlModule

    Public Property ActiveControlModule() As ControlModule
        Get
            Return _activeControlModule
        End Get
        Set(ByVal value As ControlModule)
            _activeControlModule = value
        End Set
    End Property


    Private _activeProjectTree As ProjectTree = Nothing

    Public Property ActiveProjectTree() As ProjectTree
        Get
            Return _activeProjectTree
        End Get
        Set(ByVal value As ProjectTree)
            ' Assigning Nothing is ignored, so this property can never clear the model;
            ' PopulateProjectTreeView replaces the model through the field instead.
            If value Is Nothing Then Return
            _activeProjectTree = value
        End Set
    End Property

    ''' <summary>
    ''' Owns the ControlModules list that the add, delete and edit handlers change; deleting the
    ''' master node sets this to Nothing.
    ''' </summary>
    Private _activeMasterController As MasterController = Nothing

    Public Property ActiveMasterController() As MasterController
        Get
            Return _activeMasterController
        End Get
        Set(ByVal value As MasterController)
            _activeMasterController = value
        End Set
    End Property

#Region "Delegate functions"

    ''' <summary>
    ''' masterControllerChanged follows structural changes (adds, deletes, trigger removal,
    ''' automatic-behaviour settings), activeControlModuleChanged follows selection and per-module
    ''' edits, and disconnectMaster is raised before a master's ID is set over a direct connection.
    ''' </summary>
    Public Event masterControllerChanged(ByVal newMaster As MasterController)
    Public Event activeControlModuleChanged(ByVal newControl As ControlModule)
    Public Event disconnectMaster()
#End Region


    ''' <summary>
    ''' Rebuilds both trees for a loaded project. Both controller arguments must be non-Nothing,
    ''' because the master's ports and modules are read and activecontrol.ID is compared. The
    ''' parameterless overload runs first, so the master item always lands under the first root of a
    ''' fresh ProjectTree rather than on top of an old one.
    ''' </summary>
    Public Sub PopulateProjectTreeView(ByVal activeMasterController As MasterController, ByVal activecontrol As ControlModule, ByVal mainDirectory As String)
        PopulateProjectTreeView()
        _mainDirectory = mainDirectory
        _activeMasterController = activeMasterController
        _activeControlModule = activecontrol
        ' Root.Nodes(0).TreeNode is the view node linked to the first root model node. If its Tag
        ' is not a ProjectTreeNode, AddProjectTreeItem returns Nothing, and every later add in
        ' this method then returns Nothing as well.
        Dim ptreeNode As TreeNode = AddProjectTreeItem(_activeProjectTree.Root.Nodes(0).TreeNode, activeMasterController)
        Dim active As TreeNode = Nothing
        Dim selectedTn As TreeNode = ptreeNode
        ' Renumbering happens before the loop, so the ID comparison below and the text of each
        ' item use the current IDs.
        activeMasterController.FixSlavesIds()

        For Each port In activeMasterController.Ports
            ' Ports with an empty description get no device node. The delete handler relies on
            ' this by blanking the description, so a cleared device does not reappear on the next
            ' rebuild.
            If Not String.IsNullOrEmpty(port.Description) Then
                AddProjectTreeDevice(ptreeNode, port)
            End If
        Next

        For Each cm As ControlModule In activeMasterController.ControlModules

            active = AddProjectTreeItem(ptreeNode, cm)

            ' If no module matches, for example when activecontrol is the master itself,
            ' selectedTn stays the master's node.
            If cm.ID = activecontrol.ID Then
                selectedTn = active
            End If
            For Each port In cm.Ports
                If Not String.IsNullOrEmpty(port.Description) Then
                    AddProjectTreeDevice(active, port)
                End If
            Next
        Next
        tvSiteByLocation.ExpandAll()
        ' Setting SelectedNode fires AfterSelect, which makes the module behind the chosen node
        ' active again and raises activeControlModuleChanged.
        tvSiteByLocation.SelectedNode = selectedTn
    End Sub

    ''' <summary>
    ''' Replaces the model with a new ProjectTree and rebuilds the view with one TreeNode per root
    ''' node, each made by ProduceTreeNode.
    ''' </summary>
    Public Sub PopulateProjectTreeView()
        _activeProjectTree = New ProjectTree
        ' The previous selection is captured before Clear and assigned back afterwards; when there
        ' was none, the first root node becomes selected.
        Dim selected As TreeNode = Me.tvSiteByLocation.SelectedNode
        Me.tvSiteByLocation.Nodes.Clear()

        For i As Integer = 0 To ActiveProjectTree.Root.Nodes.Count - 1
            Dim tn As TreeNode = ActiveProjectTree.Root.Nodes(i).ProduceTreeNode(True)
            Me.tvSiteByLocation.Nodes.Add(tn)
        Next

        Me.tvSiteByLocation.ExpandAll()

        If selected IsNot Nothing Then
            Me.tvSiteByLocation.SelectedNode = selected
        End If

        ' Nodes(0) needs at least one root node; with an empty ProjectTree root, this index
        ' throws.
        If Me.tvSiteByLocation.SelectedNode Is Nothing Then Me.tvSiteByLocation.SelectedNode = Me.tvSiteByLocation.Nodes(0)
    End Sub

    ''' <summary>
    ''' Returns the model node behind the selection, or Nothing when there is no selection or its
    ''' Tag is not a ProjectTreeNode.
    ''' </summary>
    Private Function GetSelectedProjectTreeNode() As ProjectTreeNode
        Dim tn As TreeNode = Me.tvSiteByLocation.SelectedNode
        If tn Is Nothing Then Return Nothing
        If tn.Tag Is Nothing Then Return Nothing
        If Not (TypeOf (tn.Tag) Is ProjectTreeNode) Then Return Nothing
        Return DirectCast(tn.Tag, ProjectTreeNode)
    End Function

    ''' <summary>
    ''' Moves a node under a new parent in both trees and returns True. It returns False without
    ''' changing anything when either node is missing, a Tag is not a ProjectTreeNode, or the move
    ''' would put the node under itself or its own descendant. tn needs a parent; drags start only
    ''' from nodes above level 0, and those always have one.
    ''' </summary>
    Private Function RelocateTreeNode(ByVal tn As TreeNode, ByVal newParent As TreeNode) As Boolean
        If tn Is Nothing OrElse newParent Is Nothing Then Return False
        If tn.Tag Is Nothing OrElse Not TypeOf (tn.Tag) Is ProjectTreeNode Then Return False

        If newParent.Tag Is Nothing OrElse Not TypeOf (newParent.Tag) Is ProjectTreeNode Then Return False
        Dim projectTN As ProjectTreeNode = CType(tn.Tag, ProjectTreeNode)
        Dim projectParent As ProjectTreeNode = CType(newParent.Tag, ProjectTreeNode)
        ' IsCyclicReference walks up from the target; finding tn on that path means the target is
        ' tn itself or lies inside its subtree.
        If IsCyclicReference(newParent, tn) Then
            MessageDialog.ShowDialog(Me, "Cyclic reference is not allowed", False)
            Return False
        End If

        'Relocate PRJNode
        tn.Parent.Nodes.Remove(tn)
        ' The view node moves first. The model node is then detached from its old model parent and
        ' appended to the new one, so both trees show the same parent afterwards, with the node as
        ' the last child in the view.
        newParent.Nodes.Add(tn)

        projectTN.Parent.Nodes.Remove(projectTN)
        projectParent.Nodes.Add(projectTN)

        ' Reselecting fires AfterSelect, which refreshes the active module and the toolbar state
        ' for the moved node.
        Me.tvSiteByLocation.SelectedNode = tn
        Return True
    End Function

    ''' <summary>
    ''' The dragged TreeNode comes from the DoDragDrop call in TreeView_MouseMove. Screen
    ''' coordinates are converted to client coordinates before hit-testing. A drop on empty space
    ''' yields Nothing, which makes RelocateTreeNode return False; that result is ignored here.
    ''' </summary>
    Private Sub TreeView_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvSiteByLocation.DragDrop
        If e.Data.GetDataPresent(GetType(TreeNode)) Then
            Dim tnNodeToTakeCare As TreeNode = CType(e.Data.GetData(GetType(TreeNode)), TreeNode)
            'Get TN from destination
            Dim tnSelectedNode As TreeNode = Me.tvSiteByLocation.GetNodeAt(Me.tvSiteByLocation.PointToClient(New Point(e.X, e.Y)))

            RelocateTreeNode(tnNodeToTakeCare, tnSelectedNode)
        End If
    End Sub

    ''' <summary>
    ''' Returns True when tnChild is tnParent or one of its ancestors, found by following Parent
    ''' links upward from tnParent. Example: for the chain A &gt; B &gt; C, tnParent = C and tnChild
    ''' = A compares C, then B, then A, and returns True; tnParent = A and tnChild = C compares only
    ''' A and returns False.
    ''' </summary>
    Private Function IsCyclicReference(ByVal tnParent As TreeNode, ByVal tnChild As TreeNode) As Boolean
        If tnParent Is Nothing Or tnChild Is Nothing Then Return False
        Dim tnCur As TreeNode = tnParent
        While Not tnCur Is Nothing
            If tnCur.Equals(tnChild) Then
                Return True
            End If
            tnCur = tnCur.Parent
        End While
        Return False
    End Function

    ''' <summary>
    ''' Shows the Move effect only where a drop could change the tree: not on the dragged node
    ''' itself, not on its current parent and not anywhere inside its own subtree. Over empty space
    ''' the target is Nothing and Move is still shown, but the drop then changes nothing.
    ''' </summary>
    Private Sub TreeView_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvSiteByLocation.DragOver
        If Not e.Data.GetDataPresent(GetType(TreeNode)) Then
            e.Effect = DragDropEffects.None
            Return
        End If
        Dim tnNodeToTakeCare As TreeNode = CType(e.Data.GetData(GetType(TreeNode)), TreeNode)
        'Get TN from destination
        Dim tnSelectedNode As TreeNode = Me.tvSiteByLocation.GetNodeAt(Me.tvSiteByLocation.PointToClient(New Point(e.X, e.Y)))
        If Not tnSelectedNode Is Nothing AndAlso (tnSelectedNode.Equals(tnNodeToTakeCare) OrElse tnSelectedNode.Equals(tnNodeToTakeCare.Parent) OrElse IsCyclicReference(tnSelectedNode, tnNodeToTakeCare)) Then
            e.Effect = DragDropEffects.None
        Else
            e.Effect = DragDropEffects.Move
        End If
    End Sub

    ''' <summary>
    ''' Candidate drag source. A left press sets it, and a right click in TreeView_NodeMouseClick
    ''' clears it.
    ''' </summary>
    Private downNode As TreeNode = Nothing
    ''' <summary>
    ''' Both left and right presses select the node under the pointer. That selection fires
    ''' AfterSelect and updates the active module, so a right click acts on the clicked node before
    ''' its context menu is built.
    ''' </summary>
    Private Sub TreeView_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvSiteByLocation.MouseDown
        If (e.Button <> Windows.Forms.MouseButtons.Left) And _
            (e.Button <> Windows.Forms.MouseButtons.Right) Then Return
        Dim tn As TreeNode = Me.tvSiteByLocation.GetNodeAt(e.X, e.Y)
        If tn Is Nothing Then Return
        Me.tvSiteByLocation.SelectedNode = tn
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' isMouseDown starts True and is set True again on MouseLeave; only a move without the
            ' left button sets it False. A left press therefore records downNode only after the
            ' pointer has moved over the tree with the button up; otherwise the earlier downNode
            ' remains.
            If isMouseDown Then Return

            downNode = tn
            If Not downNode Is Nothing Then Me.tvSiteByLocation.SelectedNode = downNode
        End If
    End Sub

    Private Sub TreeNodeContextClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' With the left button held and a non-root candidate, this starts a Move drag that carries the
    ''' TreeNode itself; DoDragDrop does not return until the drop or the cancel. Any move without
    ''' the left button clears isMouseDown, which lets the next left press record a new candidate.
    ''' </summary>
    Private Sub TreeView_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvSiteByLocation.MouseMove
        If e.Button <> Windows.Forms.MouseButtons.Left Then
            isMouseDown = False
        Else
            If (Not downNode Is Nothing) AndAlso (downNode.Level > 0) Then
                Me.tvSiteByLocation.DoDragDrop(downNode, DragDropEffects.Move)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Gate for recording downNode in TreeView_MouseDown; TreeView_MouseMove and
    ''' TreeView_MouseLeave set its value.
    ''' </summary>
    Private isMouseDown As Boolean = True
    Private Sub TreeView_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvSiteByLocation.MouseLeave
        'Mouse is no longer down - nothing is down
        isMouseDown = True
    End Sub

    ''' <summary>
    ''' Makes the module behind an item node the active one and raises activeControlModuleChanged.
    ''' Place nodes, untagged nodes and items without a module leave ActiveControlModule unchanged.
    ''' </summary>
    Private Sub SelectProjectTreeItem(ByVal tn As TreeNode)
        'The selected tree node has to be of a master controller module. If it is not, go to parent tree item.
        If tn Is Nothing Then Return
        Dim handled As Boolean = False

        'A TreeItem is any tree node that holds master/control/virtual controllers
        If tn.Tag IsNot Nothing And TypeOf tn.Tag Is ProjectTreeItem Then
            Dim item As ProjectTreeItem = tn.Tag
            ' MasterController and VirtualDeviceController derive from ControlModule, since this
            ' class tests ControlModule values against them with TypeOf. Masters, virtual devices
            ' and auxiliary modules all take the first branch; the ElseIf applies only to a value
            ' that is not a ControlModule.
            If item.ControlModule IsNot Nothing Then
                If TypeOf (item.ControlModule) Is ControlModule Then
                    ActiveControlModule = item.ControlModule
                    RaiseEvent activeControlModuleChanged(ActiveControlModule)
                ElseIf item.Parent IsNot Nothing AndAlso TypeOf (item.Parent) Is ProjectTreeItem Then
                    Dim parent As ProjectTreeItem = item.Parent
                    If parent.ControlModule IsNot Nothing AndAlso TypeOf (parent.ControlModule) Is MasterController Then
                        ActiveControlModule = item.ControlModule
                        RaiseEvent activeControlModuleChanged(ActiveControlModule)
                    End If
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Device nodes select their parent item's module, disable both toolbar buttons and return
    ''' early. For other nodes, Delete is enabled below the root level. Add is enabled for a place
    ''' with no master yet, or for a master whose device is not ControlOnlyNoSlave while
    ''' CanAddSlave, CanAddIRIn or CanAddVirtual still allows another auxiliary.
    ''' </summary>
    Private Sub TreeView_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvSiteByLocation.AfterSelect
        ' A Nothing Tag fails this TypeOf test and falls through to the general branch.
        If TypeOf (e.Node.Tag) Is ProjectTreeDevice Then
            Dim controlNode As TreeNode = e.Node.Parent
            'This is a device ( can exist in a module slot )
            AddNodeToolStripButton.Enabled = False
            DeleteNodeToolStripButton.Enabled = False
            SelectProjectTreeItem(controlNode)
            Return
        Else
            SelectProjectTreeItem(e.Node)
        End If

        Dim tn As TreeNode = e.Node
        If tn Is Nothing Then
            AddNodeToolStripButton.Enabled = False
            DeleteNodeToolStripButton.Enabled = False
            Return
        End If

        ' Root nodes (level 0) cannot be deleted from the toolbar.
        If tn.Level < 1 Then
            DeleteNodeToolStripButton.Enabled = False
        Else
            DeleteNodeToolStripButton.Enabled = True
        End If

        If tn.Tag Is Nothing Then
            AddNodeToolStripButton.Enabled = False

        ElseIf TypeOf (tn.Tag) Is ProjectTreePlace Then
            Dim place As ProjectTreePlace = tn.Tag

            ' A place holds at most one master, so Add is offered only while the place is empty.
            If place.Nodes.Count = 0 Then
                AddNodeToolStripButton.Enabled = True
            Else
                AddNodeToolStripButton.Enabled = False
            End If

        ElseIf TypeOf (tn.Tag) Is ProjectTreeItem Then
            Dim item As ProjectTreeItem = tn.Tag
            ' And and Or here do not short-circuit. The module's ControlDevice is read even for
            ' non-master items, so ControlModule must be set, and all three limit checks run every
            ' time.
            If TypeOf item.ControlModule Is MasterController And (Not item.ControlModule.ControlDevice.SlaveType = ControlDevice.DeviceSlaveType.ControlOnlyNoSlave) Then
                'Check to see if within limits
                If (ActiveMasterController.CanAddSlave() Or ActiveMasterController.CanAddIRIn() Or ActiveMasterController.CanAddVirtual()) Then AddNodeToolStripButton.Enabled = True Else AddNodeToolStripButton.Enabled = False
            Else
                AddNodeToolStripButton.Enabled = False
            End If
        End If

        Me.tvSiteByLocation.Focus()
    End Sub

    ''' <summary>
    ''' Add handler for both masters and auxiliaries, reached through
    ''' AddNodeToolStripMenuItem_Click. It fills NewProjectTreeItemDialog according to the selected
    ''' node. A place offers master device types with an unknown protocol; an item offers auxiliary
    ''' types limited by the master's remaining capacity and matched to the selected module's
    ''' protocol and Ethernet support. The chosen device XML is loaded into a ControlDevice, turned
    ''' into the matching controller object and attached to the master and to both trees; any
    ''' exception on that path is shown in an error dialog.
    ''' </summary>
    Private Sub btnProjectTreeAddItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim tn As TreeNode = Me.tvSiteByLocation.SelectedNode
        If tn Is Nothing Then Return
        Dim ptn As TreeNode = Nothing
        Dim newProjectTreeItemDlg As New NewProjectTreeItemDialog

        If TypeOf (tn.Tag) Is ProjectTreePlace Then
            newProjectTreeItemDlg.slaveTypes.Add(ControlDevice.DeviceSlaveType.ControlOnly)
            newProjectTreeItemDlg.slaveTypes.Add(ControlDevice.DeviceSlaveType.ControlOnlyNoSlave)
            newProjectTreeItemDlg.slaveTypes.Add(ControlDevice.DeviceSlaveType.SlaveAndControl)
            newProjectTreeItemDlg.protocol = ControlDevice.DeviceProtocol.Unknown
            newProjectTreeItemDlg.mainDirectory = _mainDirectory
        ElseIf TypeOf (tn.Tag) Is ProjectTreeItem Then

            ' With no device XML files under the main directory there is nothing to offer, so a
            ' notice replaces the dialog.
            If Globals.GetDevicesFileList(_mainDirectory).Count = 0 Then
                NoXmlsNoticeDlg.ShowDialog()
                Return
            End If

            Dim item As ProjectTreeItem = tn.Tag
            Dim module_ As ControlModule = item.ControlModule
            newProjectTreeItemDlg.title = "Add Auxiliary Device"
            newProjectTreeItemDlg.protocol = module_.ControlDevice.Protocol
            newProjectTreeItemDlg.hasEthernet = module_.ControlDevice.HasEthernet
            newProjectTreeItemDlg.mainDirectory = _mainDirectory
            ' Each slave type is offered only while the matching master limit allows one more;
            ' SlaveOnly and SlaveAndControl share the CanAddSlave limit.
            If Me.ActiveMasterController.CanAddSlaveNoKentFunc() Then newProjectTreeItemDlg.slaveTypes.Add(ControlDevice.DeviceSlaveType.NoKNETFuncSlaveOnly)
            If Me.ActiveMasterController.CanAddIRIn Then newProjectTreeItemDlg.slaveTypes.Add(ControlDevice.DeviceSlaveType.IRInSlave)
            If Me.ActiveMasterController.CanAddSlave() Then
                newProjectTreeItemDlg.slaveTypes.Add(ControlDevice.DeviceSlaveType.SlaveOnly)
                newProjectTreeItemDlg.slaveTypes.Add(ControlDevice.DeviceSlaveType.SlaveAndControl)
            End If
            If Me.ActiveMasterController.CanAddVirtual Then newProjectTreeItemDlg.slaveTypes.Add(ControlDevice.DeviceSlaveType.VirtualDevice)

        End If

        If newProjectTreeItemDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If Not String.IsNullOrEmpty(newProjectTreeItemDlg.selectedDevice) Then
                Try
                    Dim fp As String = Globals.GetDevicePath(_mainDirectory, newProjectTreeItemDlg.selectedDevice)
                    Dim cd As New ControlDevice(fp)
                    Dim slaveModule As ControlModule
                    If TypeOf tn.Tag Is ProjectTreePlace Then
                        Dim scope As ProjectTreePlace = CType(tn.Tag, ProjectTreePlace)
                        ' Checked again after the dialog, although the menu and the toolbar
                        ' already hide Add for a place that has a master.
                        If scope.Nodes.Count > 0 Then
                            MessageDialog.ShowDialog(Me, "A Room can contain only one master controller", False)
                            Return
                        End If

                        Dim mainModule As MasterController = Nothing
                        ' A new master always gets ID 1 and becomes both the active master and the
                        ' active module before its tree item is added.
                        mainModule = New MasterController(cd, 1)
                        mainModule.ID = 1
                        mainModule.InitPorts()
                        If Not (mainModule Is Nothing) Then
                            _activeMasterController = mainModule
                            _activeControlModule = _activeMasterController
                            ptn = AddProjectTreeItem(Me.tvSiteByLocation.SelectedNode, mainModule)
                        End If

                    ElseIf TypeOf (tn.Tag) Is ProjectTreeItem Then
                        ' Only devices flagged as slaves may be attached under an item.
                        If Not cd.IsSlave Then
                            MessageDialog.ShowDialog(Me, "This device cannot be used as an Auxiliary device", False)
                            Return
                        End If

                        If cd.SlaveType = ControlDevice.DeviceSlaveType.VirtualDevice Then
                            Dim controller As VirtualDeviceController = Nothing

                            controller = New VirtualDeviceController(cd, 1)
                            If Not controller Is Nothing Then
                                ' Order matters: the controller joins the master's list and gets
                                ' its final ID from FixSlavesIds before InitPorts sets up its
                                ' ports. Only then is its item added under the selected node.
                                _activeMasterController.ControlModules.Add(controller)
                                _activeMasterController.FixSlavesIds()
                                controller.InitPorts()
                                ptn = AddProjectTreeItem(Me.tvSiteByLocation.SelectedNode, controller)
                            End If
                        Else
                            'Controller connected via RS and KNT
                            slaveModule = Nothing
                            slaveModule = New ControlModule(cd, 1)
                            If slaveModule IsNot Nothing Then
                                _activeMasterController.ControlModules.Add(slaveModule)
                                _activeMasterController.FixSlavesIds()

                                'Fix control module ids and port.ids owner control module
                                slaveModule.InitPorts()

                                ptn = AddProjectTreeItem(Me.tvSiteByLocation.SelectedNode, slaveModule)
                            End If
                        End If

                    End If

                    ' Selecting the new node fires AfterSelect, which makes the new controller the
                    ' active module.
                    If Not ptn Is Nothing Then
                        Me.tvSiteByLocation.SelectedNode = ptn
                        ptn.Expand()
                    End If
                    ' Raised after every add that reaches this point, even when no tree node was
                    ' produced.
                    RaiseEvent masterControllerChanged(Me.ActiveMasterController)
                Catch ex As Exception
                    ErrorDialog.ShowDialog(Me, "Failed to open device xml " & ex.Message, True)
                End Try
            End If
        End If

    End Sub
    ''' <summary>
    ''' Finds the device node for a port under an item. Starting from the item node or one of its
    ''' children, it scans the item's model children for the first ProjectTreeDevice whose ToString
    ''' equals the port text, and returns Nothing when none matches. Callers pass
    ''' GeneralPort.ToString(False) as that text.
    ''' </summary>
    Public Function GetProjectTreeDeviceByPort(ByVal selectedNode As TreeNode, ByVal port As String) As ProjectTreeDevice
        If selectedNode Is Nothing Then Return Nothing
        If selectedNode.Tag Is Nothing Then Return Nothing
        If Not (TypeOf (selectedNode.Tag) Is ProjectTreeNode) Then Return Nothing

        ' Only one step up is taken, so this works for an item node or for a device directly under
        ' it.
        If Not (TypeOf (selectedNode.Tag) Is ProjectTreeItem) Then selectedNode = selectedNode.Parent

        Dim item As ProjectTreeNode = CType(selectedNode.Tag, ProjectTreeNode)
        'Has to be a ControlModule ProjectTreeItemRS
        Dim ret As ProjectTreeDevice

        For Each child As ProjectTreeNode In item.Nodes
            If TypeOf (child) Is ProjectTreeDevice AndAlso child.ToString = port Then
                ret = CType(child, ProjectTreeDevice)
                Exit For
            End If
        Next
        If ret Is Nothing Then Return Nothing
        Return ret
    End Function

    ''' <summary>
    ''' Creates a device node for a port under the item at or above selectedNode. A port without a
    ''' DriverTreeNode gets a new one, and the device shares that same object. The device is
    ''' appended to the model's children, while its view node is inserted so that devices stay in
    ''' port order. Deletion handles the two orders separately: it uses TreeLocationId for the model
    ''' and the view index for the view.
    ''' </summary>
    Private Function AddProjectTreeDevice(ByVal selectedNode As TreeNode, ByVal gport As GeneralPort) As TreeNode
        If selectedNode Is Nothing Then Return Nothing
        If selectedNode.Tag Is Nothing Then Return Nothing
        If Not (TypeOf (selectedNode.Tag) Is ProjectTreeNode) Then Return Nothing

        If Not (TypeOf (selectedNode.Tag) Is ProjectTreeItem) Then selectedNode = selectedNode.Parent
        Dim item As ProjectTreeItem = CType(selectedNode.Tag, ProjectTreeItem)

        If gport.DriverTreeNode Is Nothing Then gport.DriverTreeNode = New DriverManager.DriverTreeNode()
        Dim ptreeDevice As New ProjectTreeDevice

        ptreeDevice.DriverTreeNode = gport.DriverTreeNode
        ptreeDevice.Description = gport.Description
        ptreeDevice.Port = gport.ToString(False)
        ptreeDevice.ToolTipText = gport.ToString(False)

        ' If reading the revision's DeviceType throws, the device type falls back to Generic.
        Try
            ptreeDevice.DeviceType = gport.DriverTreeNode.GetRevision.DeviceType
        Catch ex As Exception
            ptreeDevice.DeviceType = "Generic"
        End Try

        item.AddNode(ptreeDevice)
        Dim tn As TreeNode = ptreeDevice.ProduceTreeNode(True)

        ' Insertion index: the loop counts device nodes whose port index is not greater than the
        ' new one, and at the first device with a greater index it takes that node's position.
        ' Example: children [device on port index 1, item, item] and a new port at index 3 give
        ' pnodeIndex 1, so the device goes after port 1 and before the items; children [device on
        ' port index 5] and a new index 2 give 0.
        Dim pnodeIndex As Integer = 0
        Dim portCount As Integer = item.ControlModule.GetPortIndex(gport.ToString(False))
        For index As Integer = 0 To selectedNode.Nodes.Count - 1
            If TypeOf selectedNode.Nodes(index).Tag Is ProjectTreeDevice Then
                Dim pdevice As ProjectTreeDevice = selectedNode.Nodes(index).Tag
                Dim tempPortNumber As Integer = item.ControlModule.GetPortIndex(pdevice.Port)
                If tempPortNumber > portCount Then
                    pnodeIndex = index
                    Exit For
                End If
                pnodeIndex += 1
            End If
        Next

        If Not (selectedNode Is Nothing) Then
            selectedNode.Nodes.Insert(pnodeIndex, tn)
        Else
            Me.tvSiteByLocation.Nodes.Insert(pnodeIndex, tn)
        End If
        Return tn
    End Function

    ''' <summary>
    ''' Wraps a module in a ProjectTreeItem, with image 1 for a MasterController and 2 for any other
    ''' module, and appends it both to the model node behind selectedNode and to the view. Returns
    ''' Nothing when the target node has no ProjectTreeNode tag or the module is Nothing.
    ''' </summary>
    Private Function AddProjectTreeItem(ByVal selectedNode As TreeNode, ByVal cm As ControlModule) As TreeNode
        If selectedNode Is Nothing Then Return Nothing
        If selectedNode.Tag Is Nothing Then Return Nothing
        If Not (TypeOf (selectedNode.Tag) Is ProjectTreeNode) Then Return Nothing
        If cm Is Nothing Then Return Nothing

        Dim pt As ProjectTreeNode = CType(selectedNode.Tag, ProjectTreeNode)
        Dim ptreeItem As New ProjectTreeItem
        ptreeItem.ControlModule = cm
        If TypeOf (cm) Is MasterController Then
            ptreeItem.ImageIndex = 1
        Else
            ptreeItem.ImageIndex = 2
        End If
        pt.AddNode(ptreeItem)
        Dim tn As TreeNode = ptreeItem.ProduceTreeNode(True)
        If Not (selectedNode Is Nothing) Then
            selectedNode.Nodes.Add(tn)
        Else
            Me.tvSiteByLocation.Nodes.Add(tn)
        End If
        Return tn
    End Function

    Private Sub AddControlModuleIconToTree(ByVal pti As ProjectTreeItem, ByVal cm As ControlModule)

    End Sub


    ''' <summary>
    ''' Right-click handler that configures and shows one of three context menus, chosen by the Tag
    ''' type. It runs after TreeView_MouseDown has selected the node, so ActiveControlModule already
    ''' belongs to the clicked item; this is why the item checks below mix ActiveControlModule and
    ''' pti. downNode is cleared so that the right click cannot start a drag.
    ''' </summary>
    Private Sub TreeView_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvSiteByLocation.NodeMouseClick
        Dim tn As TreeNode = e.Node
        If e.Button <> Windows.Forms.MouseButtons.Right Then Return
        If tn Is Nothing Then Return

        downNode = Nothing
        ' Items that only some node kinds use are hidden first, then shown again below where they
        ' apply.
        Me.EditDeviceViewToolStripMenuItem.Visible = False
        Me.ExportDeviceXmlToolStripMenuItem.Visible = False
        Me.ConfigureSwitchButtonsToolStripMenuItem.Visible = False
        Me.SetAutomaticBehaviourToolStripMenuItem.Visible = False

        If tn.Tag Is Nothing Then
            'Do nothing
            Return
        ElseIf TypeOf (tn.Tag) Is ProjectTreeItem Then
            Dim pti As ProjectTreeItem = CType(tn.Tag, ProjectTreeItem)
            SetKnetIDToolStripMenuItem.Visible = False
            UpgradeFirmwareToolStripMenuItem.Visible = False

            ' Set ID is offered only for modules with the KScript protocol that are not virtual,
            ' ControlOnlyNoSlave, ControlOnly or NoKNETFuncSlaveOnly.
            If (ActiveControlModule.ControlDevice.Protocol = ControlDevice.DeviceProtocol.KScript AndAlso _
                        Not (ActiveControlModule.ControlDevice.SlaveType = ControlDevice.DeviceSlaveType.VirtualDevice Or _
                        ActiveControlModule.ControlDevice.SlaveType = ControlDevice.DeviceSlaveType.ControlOnlyNoSlave Or _
                        ActiveControlModule.ControlDevice.SlaveType = ControlDevice.DeviceSlaveType.ControlOnly Or _
                        pti.ControlModule.ControlDevice.SlaveType = ControlDevice.DeviceSlaveType.NoKNETFuncSlaveOnly)) Then

                SetKnetIDToolStripMenuItem.Visible = True
            End If

            If ActiveControlModule.ControlDevice.SlaveType = ControlDevice.DeviceSlaveType.NoKNETFuncSlaveOnly Then
                ConfigureSwitchButtonsToolStripMenuItem.Visible = True
            End If

            If ActiveControlModule.ControlDevice.DeviceXml.SupportsTransportOptions Then
                SetAutomaticBehaviourToolStripMenuItem.Visible = True
            End If

            ' Masters offer Add while any auxiliary limit has room. Auxiliaries offer the firmware
            ' upgrade unless they are virtual or NoKNETFuncSlaveOnly, and offer Set Same As only
            ' when HasMultipleSlavesOfKind is True for the active module.
            If TypeOf pti.ControlModule Is MasterController Then
                'This is a master controller
                SetSameAsToolStripMenuItem.Visible = False
                AddNodeToolStripMenuItem.Text = "Add Auxiliary Device"
                If (ActiveMasterController.CanAddSlave() Or ActiveMasterController.CanAddIRIn() Or ActiveMasterController.CanAddVirtual()) Then
                    AddNodeToolStripMenuItem.Visible = True
                Else
                    AddNodeToolStripMenuItem.Visible = False
                End If
                DeleteNodeToolStripMenuItem.Text = "Delete Master and Auxiliary"
            Else

                DeleteNodeToolStripMenuItem.Text = "Delete Auxiliary Device"
                AddNodeToolStripMenuItem.Visible = False
                If Not (pti.ControlModule.ControlDevice.SlaveType = ControlDevice.DeviceSlaveType.VirtualDevice Or _
                        pti.ControlModule.ControlDevice.SlaveType = ControlDevice.DeviceSlaveType.NoKNETFuncSlaveOnly) Then
                    UpgradeFirmwareToolStripMenuItem.Visible = True
                End If

                If ActiveMasterController.HasMultipleSlavesOfKind(ActiveControlModule) Then
                    SetSameAsToolStripMenuItem.Visible = True
                Else
                    SetSameAsToolStripMenuItem.Visible = False
                End If
            End If

            ' The clicked model node is stored in the menu's Tag; the rename handlers read it from
            ' there instead of from the selection.
            Me.ContextMenuStripTreeItem.Tag = tn.Tag
            Me.ContextMenuStripTreeItem.Show(Me.tvSiteByLocation, e.Location)

            ' These two items are made visible after Show, and only for virtual device
            ' controllers.
            If TypeOf pti.ControlModule Is VirtualDeviceController Then
                Me.EditDeviceViewToolStripMenuItem.Visible = True
                Me.ExportDeviceXmlToolStripMenuItem.Visible = True
            End If

        ElseIf TypeOf (tn.Tag) Is ProjectTreePlace Then
            Dim pts As ProjectTreePlace = CType(tn.Tag, ProjectTreePlace)
            Me.AddNodeToolStripMenuItem1.Text = "Add Master Device"
            ' One master per place: Add Master Device is hidden once the place has a child.
            If pts.Nodes.Count > 0 Then Me.AddNodeToolStripMenuItem1.Visible = False Else Me.AddNodeToolStripMenuItem1.Visible = True
            Me.ContextMenuStripTreePlace.Tag = tn.Tag
            Me.ContextMenuStripTreePlace.Show(Me.tvSiteByLocation, e.Location)

        ElseIf TypeOf (tn.Tag) Is ProjectTreeDevice Then
            Me.ContextMenuStripTreeDevice.Tag = tn.Tag
            Me.ContextMenuStripTreeDevice.Show(Me.tvSiteByLocation, e.Location)
        End If

    End Sub

    ''' <summary>
    ''' Deletes the selected node after confirmation. A device node is cleared by blanking its port.
    ''' An auxiliary is removed from the master's list, which also resets the master's triggers.
    ''' Deleting the master node clears both active references. In every case the model node is
    ''' removed by its TreeLocationId and the view node by its saved index, the tree is validated,
    ''' and both change events are raised, with Nothing values after a master deletion.
    ''' </summary>
    Private Sub btnDeleteNode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteNodeToolStripButton.Click

        Dim tn As TreeNode = Me.tvSiteByLocation.SelectedNode
        If tn Is Nothing OrElse tn.Tag Is Nothing OrElse Not TypeOf (tn.Tag) Is ProjectTreeNode Then Return

        If MessageDialog.ShowDialog(Me, "Are you sure you want to delete this device? It will reset your configuration.", True) <> Windows.Forms.DialogResult.OK Then Return

        ' tnParent is Nothing for a root node, and that decides below whether the view removes
        ' from the top-level collection.
        Dim tnParent As TreeNode = tn.Parent

        Dim projectTNode As ProjectTreeNode = DirectCast(tn.Tag, ProjectTreeNode)
        ' The node's index in its parent view collection is read before any removal.
        Dim idx As Integer = tn.Index
        If TypeOf (projectTNode) Is ProjectTreeDevice Then
            ' Device nodes are only created under item nodes, so the parent Tag is the owning
            ' ProjectTreeItem. Each port whose ToString(False) matches loses its driver node and
            ' description, which keeps it out of the next rebuild.
            Dim treeItem As ProjectTreeItem = tnParent.Tag
            For Each p As GeneralPort In treeItem.ControlModule.Ports
                If (projectTNode.ToString = p.ToString(False)) Then
                    p.DriverTreeNode = Nothing
                    p.Description = ""
                End If
            Next
        Else

            Dim item As ProjectTreeItem = CType(tn.Tag, ProjectTreeItem)

            Dim cm As ControlModule = item.ControlModule

            ' The master object itself is not changed; only the active references are dropped.
            If TypeOf (cm) Is MasterController Then
                Me.ActiveMasterController = Nothing
                Me.ActiveControlModule = Nothing
            Else
                ' Removing any auxiliary resets the master's triggers. They are initialised again
                ' only when the master's device has advanced features, with scheduling when
                ' HasScheduling is set.
                Me._activeMasterController.Triggers.Clear()
                If Me._activeMasterController.ControlDevice.HasAdvancedFeatures Then
                    Me._activeMasterController.Triggers.InitTriggers(Me._activeMasterController.ControlDevice.HasScheduling)
                End If

                ' FixSlavesIds can renumber the remaining modules after the removal, so each
                ' sibling item's text is refreshed from ToString afterwards.
                Me._activeMasterController.ControlModules.Remove(cm)
                Me._activeMasterController.FixSlavesIds()
                For Each tnChild As TreeNode In tn.Parent.Nodes
                    If TypeOf (tnChild.Tag) Is ProjectTreeItem Then
                        Dim tChild As ProjectTreeItem = CType(tnChild.Tag, ProjectTreeItem)
                        Dim cmChild As ControlModule = tChild.ControlModule
                        tnChild.Text = cmChild.ToString
                    End If
                Next
                ' Selecting the master's node (the parent) makes the master the active module.
                Me.tvSiteByLocation.SelectedNode = tn.Parent
            End If
        End If

        ' The view node is removed only when the model accepted the removal, which keeps the two
        ' trees aligned.
        If ActiveProjectTree.RemoveNode(projectTNode.TreeLocationId) Then
            If tnParent Is Nothing Then
                Me.tvSiteByLocation.Nodes.RemoveAt(idx)
            Else
                tnParent.Nodes.RemoveAt(idx)
            End If
        End If

        ActiveProjectTree.ValidateTree()

        RaiseEvent masterControllerChanged(ActiveMasterController)
        RaiseEvent activeControlModuleChanged(ActiveControlModule)


    End Sub
    ''' <summary>
    ''' One handler serves the item menu, the place menu and the toolbar button;
    ''' btnProjectTreeAddItem_Click decides what to add from the selected node.
    ''' </summary>
    Private Sub AddNodeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddNodeToolStripMenuItem.Click, AddNodeToolStripMenuItem1.Click, AddNodeToolStripButton.Click
        btnProjectTreeAddItem_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Guards Device1ToolStripMenuItem_CheckedChanged. It is False while the Set Same As handler
    ''' writes the Checked states, so those writes are not treated as user choices.
    ''' </summary>
    Private sameascheck As Boolean = False
    ''' <summary>
    ''' Fills up to three sub-items from GetMultipleSlavesOfKind and checks the one whose ID equals
    ''' the active module's SameAsID; sub-items beyond the list length are hidden. devices(0) is
    ''' read unconditionally, so at least one entry is expected; the menu item is visible only when
    ''' HasMultipleSlavesOfKind was True. Because it runs on hover as well as on click, the sub-menu
    ''' is filled before it opens.
    ''' </summary>
    Private Sub SetSameAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetSameAsToolStripMenuItem.MouseHover, SetSameAsToolStripMenuItem.Click
        sameascheck = False
        Dim devices As New List(Of ControlModule)
        ActiveMasterController.GetMultipleSlavesOfKind(ActiveControlModule, devices)
        Device1ToolStripMenuItem.Text = devices(0).ToString
        Device1ToolStripMenuItem.Checked = ActiveControlModule.SameAsID = devices(0).ID

        If (devices.Count > 1) Then
            Device2ToolStripMenuItem.Visible = True
            Device2ToolStripMenuItem.Text = devices(1).ToString
            Device2ToolStripMenuItem.Checked = ActiveControlModule.SameAsID = devices(1).ID

            If (devices.Count > 2) Then
                Device3ToolStripMenuItem.Visible = True
                Device3ToolStripMenuItem.Text = devices(2).ToString
                Device3ToolStripMenuItem.Checked = ActiveControlModule.SameAsID = devices(2).ID
            Else
                Device3ToolStripMenuItem.Visible = False
            End If
        Else
            Device2ToolStripMenuItem.Visible = False
            Device3ToolStripMenuItem.Visible = False
        End If

        sameascheck = True

    End Sub
    ''' <summary>
    ''' Applies a same-as choice when a sub-item's check changes. The first checked sub-item, in the
    ''' order 1, 2, 3, whose device ID differs from the current SameAsID becomes the new SameAsID;
    ''' if none qualifies, SameAsID becomes -1. Example: SameAsID 5 equals devices(0).ID and Device2
    ''' (ID 7) gets checked; the first test fails because 5 = 5, and the second sets SameAsID to 7.
    ''' If instead Device1 is unchecked with nothing else checked, every test fails and SameAsID
    ''' becomes -1.
    ''' </summary>
    Private Sub Device1ToolStripMenuItem_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Device1ToolStripMenuItem.CheckedChanged, Device2ToolStripMenuItem.CheckedChanged, Device3ToolStripMenuItem.CheckedChanged
        If sameascheck = False Then Return

        Dim controlMenuItem As ToolStripMenuItem = sender
        Dim devices As New List(Of ControlModule)
        ActiveMasterController.GetMultipleSlavesOfKind(ActiveControlModule, devices)
        Dim same As Boolean = ActiveControlModule.SameAsID >= 0
        If devices.Count > 0 AndAlso _
            Device1ToolStripMenuItem.Checked = True AndAlso _
            (ActiveControlModule.SameAsID <> devices(0).ID) Then
            'This module has same as settings, reset them
            ActiveControlModule.SameAsID = devices(0).ID
        ElseIf devices.Count > 1 AndAlso _
            Device2ToolStripMenuItem.Checked = True AndAlso _
            (ActiveControlModule.SameAsID <> devices(1).ID) Then
            'This module has same as settings, reset them
            ActiveControlModule.SameAsID = devices(1).ID
        ElseIf devices.Count > 2 AndAlso _
            Device3ToolStripMenuItem.Checked = True AndAlso _
            (ActiveControlModule.SameAsID <> devices(2).ID) Then
            'This module has same as settings, reset them
            ActiveControlModule.SameAsID = devices(2).ID
        Else
            ActiveControlModule.SameAsID = -1
        End If

        ' When a same-as link is set and the module has keypad triggers, the user must confirm
        ' deleting them. Cancelling resets SameAsID to -1 and raises no event; confirming deletes
        ' the triggers and raises masterControllerChanged.
        If (ActiveControlModule.SameAsID <> -1 AndAlso ActiveMasterController.Triggers.DeviceHasKeypadTriggers(ActiveControlModule.ID)) Then
            If MessageDialog.ShowDialog(Me, "This will delete existing keypad triggers from device " & ActiveControlModule.ToString, True) <> DialogResult.OK Then
                ActiveControlModule.SameAsID = -1
            Else
                'Delete actions with triggers if there are any
                ActiveMasterController.Triggers.DeleteDeviceKeypadTriggers(ActiveControlModule.ID)
                RaiseEvent masterControllerChanged(ActiveMasterController)
            End If
        Else
            RaiseEvent activeControlModuleChanged(ActiveControlModule)
        End If


    End Sub

    ''' <summary>
    ''' Exports the selected module's device XML. If the file under Devices does not exist, it is
    ''' first written from the in-memory DeviceXml, and it is then copied to the path chosen in a
    ''' save dialog.
    ''' </summary>
    Private Sub ExportDeviceXmlToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportDeviceXmlToolStripMenuItem.Click
        Dim tn As TreeNode = Me.tvSiteByLocation.SelectedNode
        If tn Is Nothing Then Return

        If TypeOf (tn.Tag) Is ProjectTreeItem Then
            Dim treeItem As ProjectTreeItem = tn.Tag
            Dim module_ As ControlModule = treeItem.ControlModule

            Dim xmlPath As String = _mainDirectory & "\Devices\" & module_.ControlDevice.FileName
            If Not File.Exists(xmlPath) Then ControlDevice.CreateXml(xmlPath, module_.ControlDevice.DeviceXml)

            Dim fd As New SaveFileDialog
            fd.Title = "Export device xml file"
            fd.DefaultExt = "*.xml"
            fd.Filter = "Telvilor Device Xml Files (*.xml)|*.xml"
            ' The save dialog starts in the process's current directory and suggests the device's
            ' file name.
            fd.InitialDirectory = Directory.GetCurrentDirectory
            fd.FileName = module_.ControlDevice.FileName
            If fd.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' When the target is the source path, the file goes through a temporary copy and
                ' ends with the same content. Copy errors are reported in both branches.
                If xmlPath = fd.FileName Then
                    Try
                        File.Copy(xmlPath, fd.FileName & ".tmp", True)
                        File.Delete(xmlPath)
                        File.Move(fd.FileName & ".tmp", fd.FileName)
                    Catch ex As Exception
                        ErrorDialog.ShowDialog(Me, "Failed to export device xml " & ex.Message, True)
                    End Try
                Else
                    Try
                        File.Copy(xmlPath, fd.FileName, True)
                    Catch ex As Exception
                        ErrorDialog.ShowDialog(Me, "Failed to export device xml " & ex.Message, True)
                    End Try
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Edits a virtual device's view. The device XML is written under Devices if missing,
    ''' deserialized with XmlSerializer, edited in VirtualDeviceProperties and, on OK, saved under
    ''' Devices with the edited Model as its file name. A new VirtualDeviceController built from
    ''' that file replaces the old module in the master's list and in the tree item. Any exception,
    ''' from file access to deserialization, ends in the error dialog.
    ''' </summary>
    Private Sub EditDeviceViewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditDeviceViewToolStripMenuItem.Click
        Dim tn As TreeNode = Me.tvSiteByLocation.SelectedNode
        If tn Is Nothing Then Return

        Try
            If TypeOf (tn.Tag) Is ProjectTreeItem Then
                Dim treeItem As ProjectTreeItem = tn.Tag
                Dim module_ As ControlModule = treeItem.ControlModule

                Dim vdp As New VirtualDeviceProperties
                Dim xmlPath As String = _mainDirectory & "\Devices\" & module_.ControlDevice.FileName
                If Not File.Exists(xmlPath) Then ControlDevice.CreateXml(xmlPath, module_.ControlDevice.DeviceXml)

                Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(DeviceXml))
                ' Finally closes the stream even if deserialization throws, before the outer Catch
                ' reports the error.
                Dim fs As New FileStream(xmlPath, FileMode.Open)
                Try
                    Dim dxml As DeviceXml = CType(serializer.Deserialize(fs), DeviceXml)
                    vdp._deviceXml = dxml
                Finally
                    fs.Close()
                End Try

                If vdp.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' The output name comes from the edited Model, so a changed model writes a new
                    ' file instead of overwriting the one that was read.
                    Dim path As String = _mainDirectory & "\Devices\" & vdp._deviceXml.Model & ".xml"
                    ControlDevice.CreateXml(path, vdp._deviceXml)
                    Dim cd As New ControlDevice(path)
                    Dim controller As VirtualDeviceController = Nothing
                    controller = New VirtualDeviceController(cd, 1)
                    If Not controller Is Nothing Then
                        ' Remove and then Add moves the module to the end of ControlModules.
                        ' FixSlavesIds then renumbers, so the controller's ID can differ from the
                        ' old module's by the time InitPorts runs.
                        _activeMasterController.ControlModules.Remove(module_)
                        _activeMasterController.ControlModules.Add(controller)
                        _activeMasterController.FixSlavesIds()
                        controller.InitPorts()
                        treeItem.ControlModule = controller
                        tn.Text = controller.ToString
                        RaiseEvent activeControlModuleChanged(controller)
                    End If
                End If
            End If

        Catch ex As Exception
            ErrorDialog.ShowDialog(Me, "Failed loading device xml " & ex.Message, True)
        End Try

    End Sub

    ''' <summary>
    ''' Updates a port's device node from the port's description, relative to the current selection,
    ''' which must be the port's item or one of its device nodes. Without clear, an existing device
    ''' node gets the new text, or a new device node is inserted in port order. With clear, the
    ''' matching device node is removed from the model by its TreeLocationId and from the view.
    ''' </summary>
    Public Sub RefreshDescription(ByVal p As GeneralPort, ByVal clear As Boolean)
        'Called when the item is updated and it has a description. It could either be new or an old item with a new desc.

        If Not clear Then
            Dim p_local As ProjectTreeDevice = GetProjectTreeDeviceByPort(Me.tvSiteByLocation.SelectedNode, p.ToString(False))

            If Not p_local Is Nothing Then
                p_local.Description = p.Description
                p_local.UpdateTreeNode()
            Else
                Dim tn As TreeNode = AddProjectTreeDevice(Me.tvSiteByLocation.SelectedNode, p)
                ' Expanding the selection makes the newly inserted device node visible.
                If Not tn Is Nothing Then Me.tvSiteByLocation.SelectedNode.Expand()
            End If
        Else
            'Clearing the tn.

            Dim p_local As ProjectTreeDevice
            Dim selectedNode As TreeNode = Me.tvSiteByLocation.SelectedNode
            ' This branch uses the selection without a Nothing check, so a node must be selected.
            If Not (TypeOf (selectedNode.Tag) Is ProjectTreeItem) Then selectedNode = selectedNode.Parent
            'Check within the selected node only.
            p_local = GetProjectTreeDeviceByPort(selectedNode, p.ToString(False))

            If Not p_local Is Nothing Then
                'Port already in the treeview. Remove it.
                Dim idx As Integer = p_local.TreeLocationId()(p_local.TreeLocationId().Count - 1)
                ' The view node is removed only when the model removal succeeded; the tree is
                ' validated either way.
                If ActiveProjectTree.RemoveNode(p_local.TreeLocationId()) Then p_local.TreeNode.Remove()
                ActiveProjectTree.ValidateTree()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Renames the selected module. name starts empty, and only a non-empty result from the input
    ''' dialog is applied, so an empty answer leaves the description unchanged.
    ''' </summary>
    Private Sub AddDescriptionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddDescriptionToolStripMenuItem.Click
        Dim tn As TreeNode = Me.tvSiteByLocation.SelectedNode
        If tn Is Nothing Then Return
        If TypeOf (tn.Tag) Is ProjectTreeItem Then
            Dim pti As ProjectTreeItem = tn.Tag
            Dim module_ As ControlModule = pti.ControlModule
            Dim name As String = String.Empty
            InputBoxDialog.ShowDialog(Me, "Rename Device", name)
            If Not String.IsNullOrEmpty(name) Then
                module_.Description = name
                ' The event carries ActiveControlModule, which AfterSelect set to this same module
                ' when its node was selected.
                RaiseEvent activeControlModuleChanged(ActiveControlModule)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Passes the active module and master to RC13TCConfigure and reports a master change only when
    ''' that dialog returns OK.
    ''' </summary>
    Private Sub SetAutomaticBehaviourToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetAutomaticBehaviourToolStripMenuItem.Click

        Dim configSettingsDlg As New RC13TCConfigure
        configSettingsDlg.activeControlModule = ActiveControlModule
        configSettingsDlg.activeMasterController = ActiveMasterController
        If configSettingsDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            RaiseEvent masterControllerChanged(_activeMasterController)
        End If

    End Sub

    ''' <summary>
    ''' Configures switch buttons on a directly connected device. The connection dialog allows only
    ''' the third connection type, and the connected model must match the active module's model. On
    ''' OK, the labels of the active module's first three panel-0 buttons are copied from the
    ''' master's buttons chosen as Switch1 to Switch3, and SetRC3TBU then sends those three numbers
    ''' to the device. The connection is closed after either outcome.
    ''' </summary>
    Private Sub ConfigureSwitchButtonsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfigureSwitchButtonsToolStripMenuItem.Click

        MessageDialog.ShowDialog(Me, "Please connect the selected device directly to your PC", False)
        Dim connect As KComm.Connections.Connection = Nothing
        Dim connectDlg As KCommDialogs.ConnectionDlg = New KCommDialogs.ConnectionDlg

        connectDlg.connect = connect
        connectDlg.enableConnectionType(False, False, True, False)
        connectDlg.onlyAdminIfSecure = True

        connectDlg.ShowDialog()
        connect = connectDlg.connect

        If connect IsNot Nothing AndAlso connect.isConnected Then


            If ConnectionMethods.CheckModelForKnetIDSet(connect, ActiveControlModule.ControlDevice.Model) Then

                Dim configureSwitchButtonsDlg As New RC3TBUConfigure
                If (configureSwitchButtonsDlg.ShowDialog = Windows.Forms.DialogResult.OK) Then
                    ' Each label is the master button's FixedLabel, or its Id as text when that
                    ' label is empty. Example: Switch1 = 4, and master button 4 has an empty
                    ' FixedLabel and Id 12, so button 0 of the active module gets the label 12.
                    ' IIf evaluates all three arguments, so the selected master button is indexed
                    ' in every case.
                    ActiveControlModule.ControlDevice.Panels(0).Buttons(0).FixedLabel = CStr(IIf(String.IsNullOrEmpty(ActiveMasterController.ControlDevice.Panels(0).Buttons(configureSwitchButtonsDlg.Switch1).FixedLabel), _
                    ActiveMasterController.ControlDevice.Panels(0).Buttons(configureSwitchButtonsDlg.Switch1).Id.ToString, _
                    ActiveMasterController.ControlDevice.Panels(0).Buttons(configureSwitchButtonsDlg.Switch1).FixedLabel))

                    ActiveControlModule.ControlDevice.Panels(0).Buttons(1).FixedLabel = CStr(IIf(String.IsNullOrEmpty(ActiveMasterController.ControlDevice.Panels(0).Buttons(configureSwitchButtonsDlg.Switch2).FixedLabel), _
                    ActiveMasterController.ControlDevice.Panels(0).Buttons(configureSwitchButtonsDlg.Switch2).Id.ToString, _
                    ActiveMasterController.ControlDevice.Panels(0).Buttons(configureSwitchButtonsDlg.Switch2).FixedLabel))

                    ActiveControlModule.ControlDevice.Panels(0).Buttons(2).FixedLabel = CStr(IIf(String.IsNullOrEmpty(ActiveMasterController.ControlDevice.Panels(0).Buttons(configureSwitchButtonsDlg.Switch3).FixedLabel), _
                    ActiveMasterController.ControlDevice.Panels(0).Buttons(configureSwitchButtonsDlg.Switch3).Id.ToString, _
                    ActiveMasterController.ControlDevice.Panels(0).Buttons(configureSwitchButtonsDlg.Switch3).FixedLabel))

                    ConnectionMethods.SetRC3TBU(connect, configureSwitchButtonsDlg.Switch1, configureSwitchButtonsDlg.Switch2, configureSwitchButtonsDlg.Switch3)
                End If

            Else
                MessageDialog.ShowDialog(Me, "Connected device model does not match the selected device, please try again.", False)
                connect.Disconnect()
            End If
            connect.Disconnect()
        End If

    End Sub

    ''' <summary>
    ''' Writes the active module's ID to a directly connected device, raising disconnectMaster first
    ''' when the active module is the master. After the model check and a confirmation,
    ''' ConnectionMethods.SetKnetID receives the ID, the connection and the control two levels up
    ''' (Me.Parent.Parent). Cancel and a model mismatch disconnect here; the confirmed path hands
    ''' the connection on without disconnecting.
    ''' </summary>
    Private Sub SetKnetIDToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetKnetIDToolStripMenuItem.Click

        If TypeOf ActiveControlModule Is MasterController Then
            RaiseEvent disconnectMaster()
        End If

        MessageDialog.ShowDialog(Me, "Please connect the selected device directly to your PC", False)
        Dim connect As KComm.Connections.Connection = Nothing
        Dim connectDlg As KCommDialogs.ConnectionDlg = New KCommDialogs.ConnectionDlg

        connectDlg.connect = connect
        connectDlg.enableConnectionType(True, True, True, False)
        connectDlg.onlyAdminIfSecure = True
        connectDlg.ShowDialog()
        connect = connectDlg.connect
        connectDlg.ShowErrors = False

        If connect IsNot Nothing AndAlso connect.isConnected Then


            ' CheckModelForKnetIDSet compares the connected device against the active module's
            ' model, and the change is offered only on a match.
            If ConnectionMethods.CheckModelForKnetIDSet(connect, ActiveControlModule.ControlDevice.Model) Then


                If MessageDialog.ShowDialog(Me, "Setting K-NET™ ID", "Set " & ActiveControlModule.ToString & " to K-NET™ ID: " & ActiveControlModule.ID.ToString & Environment.NewLine & "Device will restart to complete the process", 1, True) = Windows.Forms.DialogResult.OK Then
                    ConnectionMethods.SetKnetID(ActiveControlModule.ID, connect, Me.Parent.Parent)
                Else
                    connect.Disconnect()
                End If

            Else
                MessageDialog.ShowDialog(Me, "Connected device model does not match the selected device, please try again.", False)
                connect.Disconnect()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Runs the firmware update dialog for the active module's model over a direct connection, once
    ''' the connected model has been checked against the active module. The connection is closed in
    ''' both outcomes.
    ''' </summary>
    Private Sub UpgradeFirmwareToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpgradeFirmwareToolStripMenuItem.Click


        MessageDialog.ShowDialog(Me, "Please connect the selected device directly to your PC", False)
        Dim connect As KComm.Connections.Connection = Nothing
        Dim connectDlg As KCommDialogs.ConnectionDlg = New KCommDialogs.ConnectionDlg

        connectDlg.connect = connect
        connectDlg.enableConnectionType(True, True, True, False)
        connectDlg.onlyAdminIfSecure = True
        connectDlg.ShowDialog()
        connect = connectDlg.connect

        If connect IsNot Nothing AndAlso connect.isConnected Then


            If ConnectionMethods.CheckModelForKnetIDSet(connect, ActiveControlModule.ControlDevice.Model) Then

                Dim fwUpdateBase As New kUpload.FirmwareUpdateBase(ActiveControlModule.ControlDevice.Model, connect)
                Dim result As DialogResult = fwUpdateBase.ShowDialog()


            Else
                MessageDialog.ShowDialog(Me, "Connected device model does not match the selected device, please try again.", False)
            End If
            connect.Disconnect()
        End If


    End Sub

    ''' <summary>
    ''' Both delete menu items share btnDeleteNode_Click, which acts on the current selection.
    ''' </summary>
    Private Sub DeleteNodeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteNodeToolStripMenuItem.Click, DeleteNodeToolStripMenuItem3.Click
        btnDeleteNode_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Renames the device that was right-clicked, read from ContextMenuStripTreeDevice.Tag rather
    ''' than from the selection. The device node's text is refreshed, and the parent module's
    ''' matching port is updated below.
    ''' </summary>
    Private Sub RenameDeviceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RenameDeviceToolStripMenuItem.Click
        If ContextMenuStripTreeDevice.Tag Is Nothing Then Return
        If Not TypeOf (ContextMenuStripTreeDevice.Tag) Is ProjectTreeDevice Then Return

        Dim device As ProjectTreeDevice = CType(ContextMenuStripTreeDevice.Tag, ProjectTreeDevice)

        Dim name As String = String.Empty
        InputBoxDialog.ShowDialog(Me, "Rename Device", name)
        If Not String.IsNullOrEmpty(name) Then
            device.Description = name
            device.UpdateTreeNode()
            'Update tag in treenode
            Dim tn As ProjectTreeItem = device.Parent
            'Update desc in port
            For Each p In tn.ControlModule.Ports
                ' The new name is also copied to the port whose ToString(False) matches the device,
                ' so it survives a tree rebuild.
                If device.ToString = p.ToString(False) Then
                    p.Description = name
                End If
            Next
            RaiseEvent activeControlModuleChanged(ActiveControlModule)
        End If
    End Sub


    ''' <summary>
    ''' Renames the place that was right-clicked, read from ContextMenuStripTreePlace.Tag; an empty
    ''' answer changes nothing.
    ''' </summary>
    Private Sub RenameToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If ContextMenuStripTreePlace.Tag Is Nothing Then Return
        If Not TypeOf (ContextMenuStripTreePlace.Tag) Is ProjectTreePlace Then Return

        Dim place As ProjectTreePlace = CType(ContextMenuStripTreePlace.Tag, ProjectTreePlace)

        Dim name As String = String.Empty
        InputBoxDialog.ShowDialog(Me, "Rename location name", name)
        If Not String.IsNullOrEmpty(name) Then
            place.Description = name
            place.UpdateTreeNode()
        End If
    End Sub

    ''' <summary>
    ''' Asks for a location name and adds a place under the selected node; an empty name adds
    ''' nothing.
    ''' </summary>
    Private Sub btnAddLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim name As String = String.Empty
        InputBoxDialog.ShowDialog(Me, "Enter location name", name)
        If String.IsNullOrEmpty(name) Then Return
        AddProjectTreeLocation(tvSiteByLocation.SelectedNode, name)
    End Sub

    ''' <summary>
    ''' Appends a new ProjectTreePlace to the model node behind selectedNode and its view node to
    ''' the view. Returns Nothing when there is no target node or the target has no ProjectTreeNode
    ''' tag.
    ''' </summary>
    Private Function AddProjectTreeLocation(ByVal selectedNode As TreeNode, ByVal description As String) As TreeNode
        If selectedNode Is Nothing Then Return Nothing
        If selectedNode.Tag Is Nothing OrElse Not TypeOf (selectedNode.Tag) Is ProjectTreeNode Then Return Nothing
        Dim pt As ProjectTreeNode = CType(selectedNode.Tag, ProjectTreeNode)
        Dim ptPlace As New ProjectTreePlace
        ptPlace.Description = description
        pt.AddNode(ptPlace)
        Dim tn As TreeNode = ptPlace.ProduceTreeNode(True)
        If Not (selectedNode Is Nothing) Then
            selectedNode.Nodes.Add(tn)
        Else
            Me.tvSiteByLocation.Nodes.Add(tn)
        End If
        Return tn
    End Function

End Class
