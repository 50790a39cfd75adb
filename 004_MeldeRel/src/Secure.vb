Imports System.Text

''' <summary>
''' The device's secure mode: whether it is on (#SECUR?), the admin log-in (#LOGIN ADMIN,pass) and
''' the check of a new password, over CommSocket's current connection.
''' </summary>
Public Module Secure

    Private Function Send(ByVal command As String) As String
        Dim reply As Byte() = Nothing
        If CommSocket.GetInstance().CommunicateWithConnectedDevice(Encoding.ASCII.GetBytes(command), reply) > 0 AndAlso reply IsNot Nothing Then
            Return Encoding.ASCII.GetString(reply)
        End If
        Return ""
    End Function

    ''' <summary>
    ''' True when the connected device reports its secure mode on ("SECUR 1" or "SECUR ON").
    ''' </summary>
    Public Function IsSecureModeOn() As Boolean
        Dim reply As String = Send("#SECUR?" & vbCr)
        Return reply.Contains("SECUR 1") Or reply.Contains("SECUR ON")
    End Function

    ''' <summary>
    ''' Logs in as admin; True when the device answers OK.
    ''' </summary>
    Public Function Login(ByVal pass As String) As Boolean
        Return Send("#LOGIN ADMIN," & pass & vbCr).Contains("OK")
    End Function

    ''' <summary>
    ''' '#' and '@' delimit the device's commands, and passwords are at most 15 characters
    ''' (as DeviceSettings checks them).
    ''' </summary>
    Public Function PassValidation(ByVal pass As String) As Boolean
        Return Not (pass.Contains("#") Or pass.Contains("@") Or pass.Length > 15)
    End Function
End Module
