Imports System.Collections.Generic
Imports System.Linq

''' <summary>
''' The master owns its slave modules and the trigger list. It decides how many slaves, virtual
''' devices and IR inputs may be added.
''' </summary>
Public Class MasterController
    Inherits ControlModule

#Region "Members"
    Private _triggerList As New TriggerList()
    Private _controlModules As New List(Of ControlModule)
    Private _deviceWebSettings As New WebMethods.DeviceWebSettings
    Private _ip As String = "192.168.1.39"
    Private port As String = "50000"
    Private setTime As Boolean = True
#End Region

#Region "Properties"
    Public Property MasterIP As String
        Get
            Return _ip
        End Get
        Set(ByVal value As String)
            _ip = value
            DeviceDetail.CheckIPvalidation(_ip)

        End Set
    End Property
    Public Property SetTimeInWriteConfiguration As Boolean
        Get
            Return setTime
        End Get
        Set(ByVal value As Boolean)
            setTime = value
        End Set
    End Property


    Public Property MasterPort As String
        Get
            Return port
        End Get
        Set(ByVal value As String)
            port = value
        End Set
    End Property

    Public Property DeviceWebSettings As WebMethods.DeviceWebSettings
        Get
            Return _deviceWebSettings
        End Get
        Set(ByVal value As WebMethods.DeviceWebSettings)
            _deviceWebSettings = value
        End Set
    End Property

    Public ReadOnly Property ControlModules() As List(Of ControlModule)
        Get
            Return _controlModules
        End Get
    End Property

    Public Property Triggers As TriggerList
        Get
            Return _triggerList
        End Get
        Set(ByVal value As TriggerList)
            _triggerList = value
        End Set
    End Property
#End Region

#Region "Constructor ++"
    Public Sub New()
        MyBase.New()
    End Sub
    Sub New(ByVal controldevice As ControlDevice, ByVal id As Integer)
        MyBase.New(controldevice, id)
        ' Triggers are only initialised for devices with advanced features, so other masters keep
        ' an empty list.
        If Me.ControlDevice.HasAdvancedFeatures Then _triggerList.InitTriggers(Me.ControlDevice.HasScheduling)
    End Sub
#End Region

#Region "Methods"
    ''' <summary>
    ''' get the number of max number of virtual index according to the HasExternalRAM
    ''' 2 - if has external RAM
    ''' 1 - if does not have external RAM
    ''' </summary>
    Public Function CanAddVirtual() As Boolean
        ' Only modules of type VirtualDevice count toward this limit. The master also needs
        ' Ethernet.
        If Me.ControlDevice.SlaveType = MeldeRel.ControlDevice.DeviceSlaveType.ControlOnlyNoSlave Then
            Return False
        End If
        If Me.ControlDevice.HasEthernet = False Then
            Return False
        End If

        If Me.ControlModules.Count = 0 Then
            ' no slaves - add
            Return True
        End If

        ' Allows up to 2 virtual devices with external RAM and 1 without. Example: with external
        ' RAM and one virtual slave, 1 < 2 so another may be added.
        Dim max = IIf(Me.ControlDevice.HasExternalRAM, 2, 1)
        Dim vscount = 0
        For Each dev As ControlModule In Me.ControlModules
            If dev.ControlDevice.SlaveType = MeldeRel.ControlDevice.DeviceSlaveType.VirtualDevice Then
                vscount += 1
            End If
        Next
        If vscount < max Then
            Return True
        End If

        Return False

    End Function

    ''' <summary>
    ''' The first slave sets the kind for the whole list. Without the K-NET function, more slaves
    ''' are allowed only if the list is empty or already starts with a NoKNETFuncSlaveOnly slave.
    ''' </summary>
    Public Function CanAddSlaveNoKentFunc() As Boolean
        If Me.ControlDevice.HasKnetFunc Then Return False
        If Me.ControlModules.Count > 0 Then
            If Me.ControlModules(0).ControlDevice.SlaveType <> MeldeRel.ControlDevice.DeviceSlaveType.NoKNETFuncSlaveOnly Then
                Return False
            End If
        End If
        Return True
    End Function
    Public Function CanAddSlave() As Boolean
        If Me.ControlDevice.SlaveType = MeldeRel.ControlDevice.DeviceSlaveType.ControlOnlyNoSlave Then
            Return False
        End If
        If Me.ControlModules.Count > 0 Then
            ' The mirror of CanAddSlaveNoKentFunc: a list that starts with a NoKNETFuncSlaveOnly
            ' slave accepts no regular slaves.
            If Me.ControlModules(0).ControlDevice.SlaveType = MeldeRel.ControlDevice.DeviceSlaveType.NoKNETFuncSlaveOnly Then
                Return False
            End If
        End If

        ' The first slave is allowed before the protocol is checked, so only further slaves
        ' require K-Script.
        If Me.ControlModules.Count = 0 Then
            ' no slaves - add
            Return True
        End If

        'If the Master has external RAM() then up to 4 slaves can be supported, else max of 2 slaves
        Dim max = IIf(Me.ControlDevice.HasExternalRAM, 4, 2)
        ' IR-in and virtual modules do not count toward the slave limit.
        Dim slavesCount = 0
        For Each dev As ControlModule In Me.ControlModules
            If (dev.ControlDevice.SlaveType <> MeldeRel.ControlDevice.DeviceSlaveType.IRInSlave) And _
             (dev.ControlDevice.SlaveType <> MeldeRel.ControlDevice.DeviceSlaveType.VirtualDevice) Then
                slavesCount += 1
            End If
        Next
        ' Example: with external RAM, 3 counted slaves and K-Script gives True, and 4 gives False.
        ' On any other protocol, a list that already has a slave always gives False.
        If slavesCount < max And Me.ControlDevice.Protocol = MeldeRel.ControlDevice.DeviceProtocol.KScript Then
            'in FPS we can add up to 4 slaves only if the protocol is K-Script
            Return True
        End If

        Return False
    End Function
    ''' <summary>
    ''' With no slaves this returns True as long as HasIRIn is set, without checking NumIRIn. After
    ''' that, IR-in slaves are capped at NumIRIn.
    ''' </summary>
    Public Function CanAddIRIn() As Boolean
        If Not Me.ControlDevice.HasIRIn Then
            Return False
        End If

        If Me.ControlModules.Count = 0 Then
            ' no slaves - add
            Return True
        End If

        Dim irInCount = 0
        For Each dev As ControlModule In Me.ControlModules
            If dev.ControlDevice.SlaveType = MeldeRel.ControlDevice.DeviceSlaveType.IRInSlave Then
                irInCount += 1
            End If
        Next
        If Me.ControlDevice.NumIRIn <= irInCount Then
            Return False
        End If

        Return True
    End Function
    ''' <summary>
    ''' Check if there is another controlmodule/me that needs multiple slave with 
    ''' the same control device as "activecm" 
    ''' </summary>
    ''' <param name="activecm"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' It is not a general use function:
    ''' Used in ControlDeviceForm::lbDevices_SelectedIndexChanged 
    ''' to allow two controlmodule to have same slave, 
    ''' that does not run k-nect function
    ''' </remarks>
    Public Function HasMultipleSlavesOfKind(ByVal activecm As ControlModule) As Boolean
        ' The active module itself is excluded by ID. Modules already linked to it through
        ' SameAsID are excluded too, so only a further candidate counts as a twin.
        Dim count As Integer
        ' Is the active controlmodule is a kind that can have multiple slaves
        If Me.ControlDevice.CanBeSameAs(activecm.ControlDevice) Then Return True
        'First check if other controlmodule slave is the same as active controlmodule
        For Each cm As ControlModule In Me.ControlModules
            'If the controlModule is not the activeControlmodule and it is 
            'not the same as the active, and can be the same as the active
            'make it signal to the act that it has a twin in "me"
            If cm.ID <> activecm.ID And Not (cm.SameAsID = activecm.ID) And cm.ControlDevice.CanBeSameAs(activecm.ControlDevice) Then
                count += 1
            End If
        Next
        If count > 0 Then Return True
        Return False
    End Function
    ''' <summary>
    ''' Appends to the caller's list without clearing it, adding the master first if it matches.
    ''' Unlike HasMultipleSlavesOfKind, this skips any module with a SameAsID set, not only those
    ''' linked to activecm.
    ''' </summary>
    Public Sub GetMultipleSlavesOfKind(ByVal activecm As ControlModule, ByRef list As List(Of ControlModule))
        ' Is the active controlmodule is a kind that can have multiple slaves
        If Me.ControlDevice.CanBeSameAs(activecm.ControlDevice) Then list.Add(Me)

        'First check if other controlmodule slave is the same as active controlmodule
        For Each cm As ControlModule In ControlModules
            'If the controlModule is not the activeControlmodule and it is 
            'not the same as the active, and can be the same as the active
            'make it signal to the act that it has a twin in "me"
            If cm.ID <> activecm.ID And cm.SameAsID < 0 And cm.ControlDevice.CanBeSameAs(activecm.ControlDevice) Then
                list.Add(cm)
            End If
        Next
    End Sub
    ''' <summary>
    ''' IDs follow list order, so reordering ControlModules changes them. Three counters run
    ''' independently. Example: [regular, virtual, IR, regular] gets IDs 2, 11, 1, 3.
    ''' </summary>
    Public Sub FixSlavesIds()

        '*** Fix is only for SubFunc 01 and 06.
        '       1. Function call protocol will be kept as VirtualStorageSlave
        '       2. MP and Slave with IR will have ID set to IRInSlave 
        Dim idForFunctionCall As Integer = 2
        Dim idForIR As Integer = 1
        Dim idForVirtualStorage As Integer = 11
        For i = 0 To _controlModules.Count - 1
            If _controlModules(i).ControlDevice.SlaveType = ControlDevice.DeviceSlaveType.VirtualDevice Then
                _controlModules(i).Id = idForVirtualStorage
                For Each b As MeldeRel.KeypadButton In _controlModules(i).KeypadButtons
                    ' Virtual modules' buttons and labels take the function-call counter without
                    ' advancing it. They share the number the next regular slave receives.
                    b.DeviceId = idForFunctionCall
                Next

                For Each grpLBL As GroupLabelLcd In _controlModules(i).GroupLabelLcds
                    grpLBL.DeviceId = idForFunctionCall
                Next

                idForVirtualStorage += 1
            Else
                If _controlModules(i).ControlDevice.SlaveType <> ControlDevice.DeviceSlaveType.IRInSlave Then
                    _controlModules(i).Id = idForFunctionCall
                    For Each b As MeldeRel.KeypadButton In _controlModules(i).KeypadButtons
                        b.DeviceId = idForFunctionCall
                    Next


                    For Each grpLBL As GroupLabelLcd In _controlModules(i).GroupLabelLcds
                        grpLBL.DeviceId = idForFunctionCall
                    Next

                    For Each b As GeneralPort In _controlModules(i).Ports
                        ' Only regular slaves have their port machine IDs renumbered. Ports of
                        ' virtual and IR modules keep their old IDs.
                        b.PortAddress.MachineId = idForFunctionCall
                    Next
                    idForFunctionCall += 1
                Else
                    ' IR-in modules renumber only their buttons. Their group labels and ports are
                    ' left as they are.
                    _controlModules(i).Id = idForIR
                    For Each b As MeldeRel.KeypadButton In _controlModules(i).KeypadButtons
                        b.DeviceId = idForIR
                    Next
                    idForIR += 1
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds a new list on every call, with the master's ports first and then each slave's in
    ''' order. Adding to it does not change any module.
    ''' </summary>
    Public ReadOnly Property AllPorts As List(Of GeneralPort)
        Get
            Dim allportsList As New List(Of GeneralPort)
            allportsList.AddRange(Me.Ports)
            For Each cm As ControlModule In Me.ControlModules
                allportsList.AddRange(cm.Ports)
            Next
            Return allportsList
        End Get
    End Property
    ''' <summary>
    ''' Searches the master first, then each slave in order. The first matching address wins, and
    ''' Nothing is returned when no port matches.
    ''' </summary>
    Public Overloads Function GetPortByAddress(ByVal pa As MeldeRel.PortAddress) As GeneralPort
        Dim p As GeneralPort = MyBase.GetPortByAddress(pa)
        If p IsNot Nothing Then Return p
        For Each m As ControlModule In Me.ControlModules
            p = m.GetPortByAddress(pa)
            If p IsNot Nothing Then Return p
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Only the master's own Ethernet and serial ports are searched. Triggers whose port is
    ''' missing, has no driver node or has no revision are skipped, not reported.
    ''' </summary>
    Public Function GetMonitorEventMissingReplies() As List(Of String)

        ' Check all serial and ethernet monitor events have a reply
        Dim ret As New List(Of String)
        Dim allSerPorts = (From x In Me.Ports Where x.PortType = PortsInfo.PortType.Ethernet Or x.PortType = PortsInfo.PortType.RS232 Or x.PortType = PortsInfo.PortType.RS485).ToList
        For Each bt In From x In Triggers.Triggers Where (x.Type = TriggerType.MonitorEvents)
            Dim mt = CType(bt, MonitorEventsTrigger)
            Dim sourcePort = (From x In allSerPorts Where x.PortAddress.Equals(mt.PortAction.PortAddress)).FirstOrDefault
            If sourcePort IsNot Nothing AndAlso (sourcePort.DriverTreeNode Is Nothing = False) Then
                Dim sourceRevision = sourcePort.DriverTreeNode.GetRevision
                If sourceRevision IsNot Nothing Then
                    If sourceRevision.GetSerialReplyCommands().Count = 0 Then
                        ret.Add("Driver: " + sourcePort.DriverTreeNode.ToString() + ", Reply: " + mt.PortAction.DriversCommandName)
                    End If

                End If
            End If
        Next

        Return ret
    End Function


#End Region

End Class
