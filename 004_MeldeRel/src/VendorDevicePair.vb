''' <summary>
''' Pairs a vendor with one of its devices and displays them as vendor name, a space, then device
''' name.
''' </summary>
Public Class VendorDevicePair
    Public _vendor As Vendor
    Public _device As Device

    Public Sub New()
    End Sub
    Public Sub New(ByRef v As Vendor, ByRef d As Device)
        _vendor = v
        _device = d
    End Sub

    Public Overrides Function ToString() As String
        Return _vendor.ToString + " " + _device.ToString
    End Function
End Class
