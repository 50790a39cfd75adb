' Discovers devices over UDP, lists them under a single "Site" node in a tree view, and shows
' details for the selected controller. Load and Refresh both go through DiscoverNetworkItems,
' which fills the shared devices array. RefreshSiteTree then rebuilds the tree from that array and
' tags each node with a PlaceItem. Each selection change calls RefreshSelectedPlaceItem, which
' fills the detail boxes, shows display status and asks the device for its button LED states.
' Display status comes from random values in DeviceStatus, not from the device.
Imports GeneralComm
Imports WebGeneral

Public Class SiteManagerDlg

    ''' <summary>
    ''' Background colors for keyboard buttons in RefreshDeviceKeyboard, chosen by whether the
    ''' device reports that button's LED as lit.
    ''' </summary>
    Private COLOR_DEVICE_LED_OFF As Color = Color.FromArgb(208, 208, 200)
    Private COLOR_DEVICE_LED_ON As Color = Color.FromArgb(255, 255, 0)

    ''' <summary>
    ''' Reset to Nothing on load; the methods below declare locals of the same name and read the
    ''' selection from the tree instead.
    ''' </summary>
    Public selectedDevice As GeneralComm.DeviceDetail = Nothing
    Private deviceAddresses() As String = Nothing
    ''' <summary>
    ''' Discovered devices, in arrival order; Nothing before discovery and an empty array when
    ''' discovery finds none, and readers treat Nothing as zero devices.
    ''' </summary>
    Private devices() As GeneralComm.DeviceDetail = Nothing
    Private _siteOverview As New SiteOverview

    ''' <summary>
    ''' Holds simulated display readings; every field is filled with random values when the object
    ''' is constructed.
    ''' </summary>
    Private Class DeviceStatus
        Public buttonsCount As Integer
        Public buttonsStatus As New List(Of Integer)
        Public displayPower As String
        Public displayLampLife As String
        Public displayCurrentInput As String

        Public Sub New()
            ' Reseeds from the current tick count on every construction, so each new instance
            ' draws a fresh sequence; Rnd returns values in [0, 1).
            Randomize(Date.Now.Ticks)
            Dim num As Single = Rnd()
            ' About 90% of draws give ON, 9% STANDBY and 1% N/A.
            If num < 0.9 Then
                displayPower = "ON"
            ElseIf num < 0.99 Then
                displayPower = "STANDBY"
            Else
                displayPower = "N/A"
            End If
            num = Rnd()
            ' Lamp life ranges over 0..1000 and is stored as text; e.g. a draw of 0.4567 gives
            ' 457.
            displayLampLife = Math.Round(num * 1000)
            num = Rnd()
            ' Input family split: about 60% CV, 15% Y/C, 25% VGA.
            If num < 0.6 Then
                displayCurrentInput = "CV "
            ElseIf num < 0.75 Then
                displayCurrentInput = "Y/C "
            Else
                displayCurrentInput = "VGA "
            End If
            ' Appends an input number from 1 to 4; e.g. a draw of 0.8 gives Floor(3.2) + 1 = 4, so
            ' "VGA 4".
            displayCurrentInput &= Math.Floor(Rnd() * 4) + 1
        End Sub
    End Class

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Setting DialogResult lets a caller using ShowDialog see that the dialog was cancelled.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Discovery runs synchronously here, so the form waits for the full discovery timeout before
    ''' it can respond.
    ''' </summary>
    Private Sub SelectDeviceDlg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtTimeout.Text = Settings.GetInstance().discoverTimeout
        selectedDevice = Nothing
        DiscoverNetworkItems()
    End Sub

    ''' <summary>
    ''' Shared singleton, declared WithEvents so the Handles clauses below can bind to its discovery
    ''' events.
    ''' </summary>
    Private WithEvents communicationInstance As CommSocket = CommSocket.GetInstance()

    Public Sub DiscoverEventHandler2(ByVal address As String) Handles communicationInstance.GotIP
    End Sub

    ''' <summary>
    ''' Appends four placeholder devices after the existing entries; devices must already be an
    ''' array, because its Length is read first. E.g. with 3 entries the new ones go to indices
    ''' 3..6, and firmwareVersion 255 later shows as version 0.255.
    ''' </summary>
    Private Sub AddFictiveDevices()
        Const num As Integer = 4
        Dim n As Integer = devices.Length
        ReDim Preserve devices(n + num - 1)
        Dim batya As GeneralComm.DeviceDetail
        For i As Integer = 0 To num - 1
            batya = New GeneralComm.DeviceDetail()
            batya.name = "Fictive device #" + (i + 1).ToString
            batya.ip = "192.168.254." + i.ToString
            batya.motherboard = 1
            batya.mac = "FF.00.00.00.00." + (i.ToString.PadLeft(2, "0"))
            batya.type = 7
            batya.firmwareVersion = 255
            devices(n + i) = batya
        Next
    End Sub

    ''' <summary>
    ''' Grows the array by one slot for each found device and rebuilds the whole tree; from Nothing,
    ''' length 0 gives ReDim devices(0), a single slot.
    ''' </summary>
    Public Sub DiscoverDeviceFoundEventHandler(ByVal device As GeneralComm.DeviceDetail) Handles communicationInstance.DiscoverDeviceFound
        Dim length As Integer = If(devices Is Nothing, 0, devices.Length)
        ReDim Preserve devices(length)
        devices(length) = device
        RefreshSiteTree()
    End Sub

    ''' <summary>
    ''' Builds a sample place hierarchy in a local SiteOverview, then runs discovery; the tree is
    ''' built only from devices, in RefreshSiteTree.
    ''' </summary>
    Private Sub DiscoverNetworkItems()
        Dim overview As New SiteOverview()
        Dim newPlace As Place
        Dim item As PlaceItem

        newPlace = New Place("Building A")
        overview.Places.Root.Nodes.Add(New DataTreeNode(overview.Places.Root, newPlace))

        newPlace = New Place("Room 101")
        item = New PlaceItem
        item.Name = "Sony Projector SPJ-1000"
        newPlace.Items.Add(item)
        item = New PlaceItem
        item.Name = "Telvilor Scaler VP-419xl"
        newPlace.Items.Add(item)
        overview.Places.Root.Nodes(0).Nodes.Add(New DataTreeNode(overview.Places.Root, newPlace))

        newPlace = New Place("Room 102")
        item = New PlaceItem
        item.Name = "Toshiba LCD BT-4242"
        newPlace.Items.Add(item)
        item = New PlaceItem
        item.Name = "Telvilor RC-8IR"
        item.Type = PlaceItem.ItemTypes.CONTROLLER
        item.MACAddress = New MACAddress()
        item.IPAddress = New IPAddress("192.168.2.39")
        newPlace.Items.Add(item)

        overview.Places.Root.Nodes(0).Nodes.Add(New DataTreeNode(overview.Places.Root, newPlace))

        ' Clearing devices before refreshing makes the tree and header show zero devices while
        ' discovery runs.
        devices = Nothing
        RefreshSiteTree()

        lblHeader.Text = "Discovering devices, please wait..."
        ' Forces the header text to paint before the blocking discovery call.
        Me.Refresh()

        ' The timeout setting is in seconds and the call takes milliseconds, e.g. 2 becomes 2000.
        ' Afterwards a Nothing result becomes a zero-length array, so later Length reads work.
        CommSocket.GetInstance().UDPDiscoverDevices(Settings.GetInstance().discoverTimeout * 1000, devices)
        If devices Is Nothing Then
            ReDim devices(-1)
        End If
        RefreshSiteTree()

    End Sub

    ''' <summary>
    ''' Disabled during discovery so the button cannot be clicked again while a run is still going;
    ''' the default face color is restored afterward.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        btnRefresh.BackColor = Color.LightGreen
        btnRefresh.Enabled = False
        DiscoverNetworkItems()
        btnRefresh.Enabled = True
        btnRefresh.BackColor = System.Drawing.Color.FromName("ButtonFace")
        btnRefresh.UseVisualStyleBackColor = True
    End Sub

    ''' <summary>
    ''' Returns the selected node's tag as a PlaceItem; the root "Site" node has no tag and yields
    ''' Nothing.
    ''' </summary>
    Private Function GetSelectedDevice() As PlaceItem
        Dim selNode As TreeNode = SiteTreeView.SelectedNode
        If selNode IsNot Nothing Then
            Return CType(selNode.Tag, PlaceItem)
        End If
        Return Nothing
    End Function

    Private Sub btnIdentify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIdentify.Click
    End Sub

    Private Sub lstDevices_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RefreshSelectedPlaceItem()
    End Sub

    ''' <summary>
    ''' Detail boxes are filled only for a tagged controller item and cleared otherwise. Display
    ''' status and the keyboard panel are updated in both cases.
    ''' </summary>
    Private Sub RefreshSelectedPlaceItem()
        Dim selNode As TreeNode = SiteTreeView.SelectedNode

        If selNode Is Nothing OrElse selNode.Tag Is Nothing OrElse Not (TypeOf selNode.Tag Is PlaceItem) OrElse _
                CType(selNode.Tag, PlaceItem).Type <> PlaceItem.ItemTypes.CONTROLLER Then
            txtDeviceIP.Clear()
            txtDeviceMAC.Clear()
            txtDeviceName.Clear()
            txtDeviceType.Clear()
            txtDeviceFirmwareVersion.Clear()
        Else
            Dim item As PlaceItem = CType(selNode.Tag, PlaceItem)
            txtDeviceIP.Text = item.IPAddress.ToString()
            txtDeviceMAC.Text = item.MACAddress.ToString()
            txtDeviceName.Text = item.Name
            If item.Version IsNot Nothing Then
                ' Shows the version as major.minor, e.g. 2.3.
                txtDeviceFirmwareVersion.Text = item.Version.Major & "." & item.Version.Minor
            Else
                txtDeviceFirmwareVersion.Clear()
            End If
        End If

        RefreshDisplayStatus()
        BuildDeviceKeyboard(pnlDeviceKeyboard)
        RefreshDeviceKeyboard(pnlDeviceKeyboard)
    End Sub

    ''' <summary>
    ''' Each call creates a new DeviceStatus, so every refresh shows a new random set of readings.
    ''' </summary>
    Private Sub RefreshDisplayStatus()
        Dim sts As New DeviceStatus()

        lblDisplayPower.Text = sts.displayPower
        lblDisplayLampLife.Text = sts.displayLampLife
        lblDisplayCurrentInput.Text = sts.displayCurrentInput
    End Sub

    ''' <summary>
    ''' Recursively mirrors a DataTreeNode tree into TreeView nodes: a Place shows its name and its
    ''' items as leaf nodes, and any other data shows "N/A". Child DataTreeNodes are added after the
    ''' items and filled by the same method.
    ''' </summary>
    Private Sub FillTreeNodes(ByVal vTreeNode As TreeNode, ByVal dTreeNode As DataTreeNode)
        vTreeNode.Tag = dTreeNode.Data
        Dim txt As String = "N/A"
        If TypeOf (dTreeNode.Data) Is Place Then
            txt = CType(dTreeNode.Data, Place).Name
        End If

        vTreeNode.Text = txt
        vTreeNode.Nodes.Clear()

        If TypeOf (dTreeNode.Data) Is Place Then
            Dim devices As List(Of PlaceItem) = CType(dTreeNode.Data, Place).Items
            Dim item As PlaceItem
            For Each item In devices
                Dim sNode As New TreeNode
                sNode.Tag = item
                sNode.Text = item.Name
                vTreeNode.Nodes.Add(sNode)
            Next
        End If

        For Each childNode As DataTreeNode In dTreeNode.Nodes
            Dim newNode As New TreeNode
            vTreeNode.Nodes.Add(newNode)
            FillTreeNodes(newNode, childNode)
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the tree from devices. Clearing the nodes drops the current selection, so
    ''' RefreshSelectedPlaceItem then clears the detail boxes.
    ''' </summary>
    Private Sub RefreshSiteTree()
        Dim selectedDevice As PlaceItem = GetSelectedDevice()

        Dim num As Integer = If(devices Is Nothing, 0, devices.Length)
        lblHeader.Text = "Currently listing " & num & " device(s)"

        SiteTreeView.Nodes.Clear()
        SiteTreeView.Nodes.Add("Site")
        For i As Integer = 0 To num - 1
            Dim deviceNode As New TreeNode
            Dim item As New PlaceItem
            item.Name = devices(i).name
            item.Type = PlaceItem.ItemTypes.CONTROLLER
            item.MACAddress = New MACAddress(devices(i).mac)
            item.IPAddress = New IPAddress(devices(i).ip)
            ' Firmware version packs major in the high byte and minor in the low byte: 515 gives
            ' Floor(515 / 256) = 2 and 515 Mod 256 = 3, so version 2.3.
            item.Version = New Version(Math.Floor(devices(i).firmwareVersion / 256), devices(i).firmwareVersion Mod 256)
            deviceNode.Tag = item
            ' The node key is the device's index in devices, as a string.
            deviceNode.Name = i
            deviceNode.Text = devices(i).name & " [" + devices(i).ip & "]"
            SiteTreeView.Nodes(0).Nodes.Add(deviceNode)
        Next
        SiteTreeView.ExpandAll()
        RefreshSelectedPlaceItem()
        ' Lets pending UI messages run, so the tree repaints between found-device events during a
        ' blocking discovery.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Clears the panel's buttons when no controller is selected; otherwise it leaves them and only
    ''' resumes layout.
    ''' </summary>
    Private Sub BuildDeviceKeyboard(ByVal pnl As Panel)
        Dim doClear As Boolean = False
        Dim selectedDevice As PlaceItem = GetSelectedDevice()
        If selectedDevice Is Nothing OrElse selectedDevice.Type <> PlaceItem.ItemTypes.CONTROLLER Then
            doClear = True
        End If

        If doClear Then
            pnl.Controls.Clear()
        Else
            pnl.ResumeLayout()
        End If
    End Sub

    ''' <summary>
    ''' Asks the selected controller over UDP for its LED states and colors each tagged button;
    ''' nothing changes if no controller is selected or the reply is Nothing.
    ''' </summary>
    Private Sub RefreshDeviceKeyboard(ByVal pnl As Panel)
        Dim selectedDevice As PlaceItem = GetSelectedDevice()
        If selectedDevice Is Nothing OrElse selectedDevice.Type <> PlaceItem.ItemTypes.CONTROLLER Then
            Return
        End If

        Dim ledStatus() As Byte = CommSocket.GetInstance().CommGetLedsStatus(New ConnectionDetails(CommunicationMethods.Ethernet_UDP, selectedDevice.IPAddress.ToString(), selectedDevice.EthPort, 0))
        If ledStatus Is Nothing Then
            Return
        End If

        Dim c As Control, btnInfo As DeviceButtonGUI
        For Each c In pnl.Controls
            If TypeOf (c) Is Button AndAlso c.Tag IsNot Nothing AndAlso TypeOf (c.Tag) Is DeviceButtonGUI Then
                btnInfo = CType(c.Tag, DeviceButtonGUI)

                ' Button indexes start at 1 and the status array starts at 0, so button 1 reads
                ' ledStatus(0); only the value 1 counts as lit.
                If ledStatus(btnInfo.Index - 1) = 1 Then
                    c.BackColor = COLOR_DEVICE_LED_ON
                Else
                    c.BackColor = COLOR_DEVICE_LED_OFF
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sends a test press for the clicked button to the selected controller, then rereads the LEDs
    ''' so the panel shows the result of the press.
    ''' </summary>
    Private Sub HandleDeviceButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim selectedDevice As PlaceItem = GetSelectedDevice()
        If selectedDevice Is Nothing Then
            Return
        End If

        If selectedDevice.Type <> PlaceItem.ItemTypes.CONTROLLER Then
            Return
        End If

        ' Only buttons whose Tag is a DeviceButtonGUI carry an index to send.
        If Not TypeOf (sender) Is Button OrElse Not TypeOf (CType(sender, Button).Tag) Is DeviceButtonGUI Then
            Return
        End If

        Dim btnInfo As DeviceButtonGUI = CType(CType(sender, Button).Tag, DeviceButtonGUI)
        If btnInfo Is Nothing Then
            Return
        End If

        Dim btnIndex As Integer = btnInfo.Index
        Dim e1 As Integer = CommSocket.GetInstance.CommTestButton(New ConnectionDetails(CommunicationMethods.Ethernet_UDP, selectedDevice.IPAddress.ToString(), selectedDevice.EthPort, 0), btnIndex)
        RefreshDeviceKeyboard(pnlDeviceKeyboard)
    End Sub

    ''' <summary>
    ''' Shows the button's description as a tooltip just below and to the right of the cursor (8, 22
    ''' pixels), turning the tooltip on if a previous leave turned it off.
    ''' </summary>
    Private Sub HandleDeviceButtonMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If Not TypeOf (sender) Is Button OrElse CType(sender, Button).Tag Is Nothing OrElse _
                Not TypeOf (CType(sender, Button).Tag) Is DeviceButtonGUI Then
            Return
        End If

        Dim btn As Button = CType(sender, Button)
        Dim btnInfo As DeviceButtonGUI = CType(btn.Tag, DeviceButtonGUI)
        If Not tipDeviceButtonLabel.Active Then
            tipDeviceButtonLabel.Active = True
        End If

        Dim caption As String = btnInfo.Description
        tipDeviceButtonLabel.Show(caption, sender, e.X + 8, e.Y + 22)
    End Sub

    ''' <summary>
    ''' Hides the tooltip and replaces it with a new, inactive ToolTip with zero delay, so the next
    ''' mouse move over a button starts from a fresh tooltip.
    ''' </summary>
    Private Sub HandleDeviceButtonMouseLeave(ByVal sender As Object, ByVal e As EventArgs)
        Dim btn As Button = CType(sender, Button)
        tipDeviceButtonLabel.Hide(sender)
        If tipDeviceButtonLabel.Active Then
            tipDeviceButtonLabel.Active = False
        End If
        tipDeviceButtonLabel.RemoveAll()
        tipDeviceButtonLabel = New ToolTip()
        tipDeviceButtonLabel.AutomaticDelay = 0
        tipDeviceButtonLabel.Active = False
    End Sub

    ''' <summary>
    ''' Clamps the discovery timeout to 1..10 seconds and saves it; non-numeric or empty text resets
    ''' it to 2. E.g. "25" becomes 10. Writing Text raises this handler again, but the value is then
    ''' already in range, so it settles.
    ''' </summary>
    Private Sub txtTimeout_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTimeout.TextChanged
        Dim i As Integer
        If Integer.TryParse(txtTimeout.Text, i) Then
            If i < 1 Then
                i = 1
            End If

            If i > 10 Then
                i = 10
            End If

            txtTimeout.Text = i
            Settings.GetInstance().discoverTimeout = i
        Else
            i = 2
            txtTimeout.Text = i
            Settings.GetInstance().discoverTimeout = i
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrDiscoverDevicesOld.Tick
    End Sub

    Private Sub SiteTreeView_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles SiteTreeView.AfterSelect
        RefreshSelectedPlaceItem()
    End Sub

    Private Sub SiteTreeView_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SiteTreeView.MouseDown
        ' Only left and right clicks select; without this, a right click would not move the
        ' selection.
        If e.Button <> Windows.Forms.MouseButtons.Left And e.Button <> Windows.Forms.MouseButtons.Right Then
            Return
        End If

        Dim nde As TreeNode = SiteTreeView.GetNodeAt(e.Location)

        If nde Is Nothing Then
            Return
        End If

        ' Setting SelectedNode raises AfterSelect, which refreshes the detail panel.
        SiteTreeView.SelectedNode = nde
    End Sub

    ''' <summary>
    ''' Refreshes display status and LED colors for the current selection without running discovery
    ''' again.
    ''' </summary>
    Private Sub btnRefreshDisplayStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefreshDisplayStatus.Click
        RefreshDisplayStatus()
        RefreshDeviceKeyboard(pnlDeviceKeyboard)
    End Sub

End Class
