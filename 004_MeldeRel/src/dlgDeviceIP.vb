''' <summary>
''' Holds the device picked by its IP address; ConnectDeviceDlg takes its address from details
''' when one is set.
''' </summary>
Public Class dlgDeviceIP
    Inherits System.Windows.Forms.Form

    Public details As GeneralComm.DeviceDetail
End Class
