''' <summary>
''' Names one driver by vendor, device and revision, as a port or an action keeps it. Empty names
''' mean no driver. GetRevision looks the revision up in the drivers library.
''' </summary>
Public Class DriverTreeNode
    Public strVendor As String = ""
    Public strDevice As String = ""
    Public strRevision As String = ""

    Public Sub New()
    End Sub

    Public Sub New(ByVal vendor As String, ByVal device As String, ByVal revision As String)
        strVendor = vendor
        strDevice = device
        strRevision = revision
    End Sub

    Public Function Clone() As DriverTreeNode
        Return New DriverTreeNode(strVendor, strDevice, strRevision)
    End Function

    ''' <summary>
    ''' Nothing when the library holds no revision of these names.
    ''' </summary>
    Public Function GetRevision() As Revision
        For Each ven As Vendor In Drivers.GetInstance().GetVendors()
            If ven.Name = strVendor Then
                For Each dev As Device In ven.Devices
                    If dev.Name = strDevice Then
                        For Each rev As Revision In dev.Revisions
                            If rev.Name = strRevision Then Return rev
                        Next
                    End If
                Next
            End If
        Next
        Return Nothing
    End Function

    Public Overrides Function ToString() As String
        Return strVendor & " " & strDevice & " " & strRevision
    End Function
End Class
