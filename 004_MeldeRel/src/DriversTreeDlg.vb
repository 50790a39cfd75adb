''' <summary>
''' Picks a driver (vendor, device, revision) from the drivers library in a tree. Also fills a
''' tree view of another form the same way (SetTreeView) and reads its selection back.
''' </summary>
Public Class DriversTreeDlg
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' What the caller picks the driver for. Only Driver (the driver manager) also accepts a vendor
    ''' or a device on its own; the others need a revision.
    ''' </summary>
    Public Enum DriverLevels
        Driver
        DriversList
        Revision
        DeviceRevision
        Serial
    End Enum

    Private WithEvents treeDrivers As New TreeView
    Private WithEvents btnOK As New Button
    Private btnCancel As New Button
    Private _selectedDriver As DriverTreeNode

    Public Sub New()
        Text = "Select Driver"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(320, 400)
        treeDrivers.SetBounds(8, 8, 304, 348)
        treeDrivers.HideSelection = False
        btnOK.SetBounds(156, 364, 75, 26)
        btnOK.Text = "OK"
        btnOK.DialogResult = DialogResult.OK
        btnCancel.SetBounds(237, 364, 75, 26)
        btnCancel.Text = "Cancel"
        btnCancel.DialogResult = DialogResult.Cancel
        Controls.AddRange(New Control() {treeDrivers, btnOK, btnCancel})
        AcceptButton = btnOK
        CancelButton = btnCancel
    End Sub

    ''' <summary>
    ''' Shows the library, with selected chosen. Unless showAll, only drivers that hold IR commands
    ''' (showIR) or serial commands (showSerial) are listed.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal selected As DriverTreeNode, ByVal showAll As Boolean, ByVal level As DriverLevels,
                                         ByVal showIR As Boolean, ByVal showSerial As Boolean, ByVal expandAll As Boolean) As DialogResult
        _selectedDriver = Nothing
        SetTreeView(treeDrivers, selected, showAll, level, showIR, showSerial)
        If expandAll Then treeDrivers.ExpandAll()
        btnOK.Enabled = treeDrivers.SelectedNode IsNot Nothing AndAlso treeDrivers.SelectedNode.Tag IsNot Nothing
        Return MyBase.ShowDialog()
    End Function

    ' Read while closing: under Mono the tree has lost its selection once ShowDialog returns.
    Private Sub DriversTreeDlg_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If DialogResult = DialogResult.OK Then _selectedDriver = GetSelectedDriverTreeNode(treeDrivers)
    End Sub

    Public Function GetSelectedDriver() As DriverTreeNode
        Return _selectedDriver
    End Function

    Public Sub SetTreeView(ByVal tree As TreeView, ByVal selected As DriverTreeNode, ByVal showAll As Boolean, ByVal level As DriverLevels,
                           ByVal showIR As Boolean, ByVal showSerial As Boolean)
        tree.BeginUpdate()
        tree.Nodes.Clear()
        ' Selected after the loops: the AfterSelect handlers read the library, and GetRevisions sorts the
        ' list being walked here.
        Dim toSelect As TreeNode = Nothing
        For Each ven As Vendor In Drivers.GetInstance().GetVendors()
            If Not showAll AndAlso Not ven.HasCommandsOfType(showIR, showSerial) Then Continue For
            Dim venNode As TreeNode = tree.Nodes.Add(ven.Name)
            If level = DriverLevels.Driver Then venNode.Tag = New DriverTreeNode(ven.Name, "", "")
            For Each dev As Device In ven.GetDevices()
                If Not showAll AndAlso Not dev.HasCommandsOfType(showIR, showSerial) Then Continue For
                Dim devNode As TreeNode = venNode.Nodes.Add(dev.Name)
                If level = DriverLevels.Driver Then devNode.Tag = New DriverTreeNode(ven.Name, dev.Name, "")
                For Each rev As Revision In dev.GetRevisions()
                    If Not showAll AndAlso Not rev.HasCommandsOfType(showIR, showSerial) Then Continue For
                    Dim revNode As TreeNode = devNode.Nodes.Add(rev.Name)
                    revNode.Tag = New DriverTreeNode(ven.Name, dev.Name, rev.Name)
                    If selected IsNot Nothing AndAlso selected.strVendor = ven.Name AndAlso selected.strDevice = dev.Name AndAlso
                       selected.strRevision = rev.Name Then
                        toSelect = revNode
                    End If
                Next
            Next
        Next
        tree.EndUpdate()
        If toSelect IsNot Nothing Then tree.SelectedNode = toSelect
        If tree.SelectedNode IsNot Nothing Then tree.SelectedNode.EnsureVisible()
    End Sub

    ''' <summary>
    ''' Nothing when no node, or a node that names no driver, is selected.
    ''' </summary>
    Public Function GetSelectedDriverTreeNode(ByVal tree As TreeView) As DriverTreeNode
        If tree.SelectedNode Is Nothing Then Return Nothing
        Dim node As DriverTreeNode = TryCast(tree.SelectedNode.Tag, DriverTreeNode)
        If node Is Nothing Then Return Nothing
        Return node.Clone()
    End Function

    Private Sub treeDrivers_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles treeDrivers.AfterSelect
        btnOK.Enabled = e.Node IsNot Nothing AndAlso e.Node.Tag IsNot Nothing
    End Sub

    Private Sub treeDrivers_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As TreeNodeMouseClickEventArgs) Handles treeDrivers.NodeMouseDoubleClick
        If e.Node.Tag IsNot Nothing Then
            treeDrivers.SelectedNode = e.Node
            DialogResult = DialogResult.OK
        End If
    End Sub
End Class
