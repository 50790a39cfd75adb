' Holds the settings for one device connection (communication method, IP address, Ethernet, UDP
' and COM ports) as public fields, filled either with defaults or from four constructor arguments.
Option Explicit On
Option Strict On

Public Class ConnectionDetails

    Public _CommunicationMethod As GeneralComm.CommunicationMethods
    Public _IPAddress As String
    ''' <summary>
    ''' Neither constructor sets this field, so it stays 50000 unless a caller assigns it.
    ''' </summary>
    Public _UDPPort As Integer = 50000
    Public _ComPort As Integer
    Public _EthPort As Integer

    Public Sub New()
        _CommunicationMethod = GeneralComm.CommunicationMethods.No_Communication
        _IPAddress = "0.0.0.0"
        _EthPort = 50000
        _ComPort = 1
    End Sub

    Public Sub New(ByVal pCommunicationMethod As GeneralComm.CommunicationMethods, ByVal pIPAddress As String, ByVal pEthPort As Integer, ByVal pComPort As Integer)
        _CommunicationMethod = pCommunicationMethod
        _IPAddress = pIPAddress
        _ComPort = pComPort
        _EthPort = pEthPort
    End Sub

End Class
