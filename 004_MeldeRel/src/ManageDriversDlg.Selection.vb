''' <summary>
''' What MainForm's Driver Manager hands this dialog: the library, the driver to open at, and the
''' device connection, which it takes back afterwards.
''' </summary>
Partial Public Class ManageDriversDlg
    Private _drivers As Drivers
    Private _selectedDriver As DriverTreeNode
    Private _connection As KComm.Connections.Connection

    ''' <summary>
    ''' The dialog edits this library; it is the one Drivers.GetInstance gives.
    ''' </summary>
    Public Sub SetDrivers(ByVal drivers As Drivers)
        _drivers = drivers
    End Sub

    Public Sub setSelectedDriver(ByVal driver As DriverTreeNode)
        _selectedDriver = driver
    End Sub

    Public Sub SetConnection(ByVal connection As KComm.Connections.Connection)
        _connection = connection
    End Sub

    Public Function GetConnection() As KComm.Connections.Connection
        Return _connection
    End Function

    Private Sub ManageDriversDlg_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        If _selectedDriver Is Nothing Then Return
        SelectByName(lstVendors, _selectedDriver.strVendor)
        SelectByName(lstDevices, _selectedDriver.strDevice)
        SelectByName(lstRevisions, _selectedDriver.strRevision)
    End Sub

    Private Sub SelectByName(ByVal list As ListBox, ByVal name As String)
        For i As Integer = 0 To list.Items.Count - 1
            If list.Items(i).ToString() = name Then
                list.SelectedIndex = i
                Return
            End If
        Next
    End Sub
End Class
