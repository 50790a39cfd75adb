' Stores one serial line configuration, defaulting to 9600 baud, 8 data bits, no parity and 1 stop
' bit. Revision uses these defaults when a driver record gives none.
Imports System.IO.Ports

Public Class SerialParams
    Public BaudRate As Integer = 9600
    Public DataBits As Byte = 8
    Public Parity As SerialParities = SerialParities.None
    Public StopBits As Byte = 1

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Copies all four fields into an independent object.
    ''' </summary>
    Public Sub New(ByVal copyFrom As SerialParams)
        BaudRate = copyFrom.BaudRate
        DataBits = copyFrom.DataBits
        Parity = copyFrom.Parity
        StopBits = copyFrom.StopBits
    End Sub

    ''' <summary>
    ''' A setting with 7 data bits or 2 stop bits counts as unsupported. The defaults pass.
    ''' </summary>
    Public Function IsSuppported() As Boolean
        If DataBits = 7 Then
            Return False
        End If
        If StopBits = 2 Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' The defaults render as "9600,8,N,1". A parity other than None, Odd or Even shows as "?".
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim parity_str As String = String.Empty
        If Parity = SerialParities.None Then
            parity_str = "N"
        ElseIf Parity = SerialParities.Odd Then
            parity_str = "O"
        ElseIf Parity = SerialParities.Even Then
            parity_str = "E"
        Else
            parity_str = "?"
        End If
        Return BaudRate & "," & DataBits & "," & parity_str & "," & StopBits
    End Function
End Class
