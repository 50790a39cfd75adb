''' <summary>
''' Marks a trigger of type Startup; ToString gives Description or, when that is empty, "Device
''' Startup".
''' </summary>
Public Class StartupTrigger
    Inherits BasicTrigger
    Public Sub New()
        MyBase.New()
        _type = TriggerType.Startup
    End Sub
    Public Overrides Function ToString() As String
        If [String].IsNullOrEmpty(Description) Then
            Return "Device Startup"
        Else
            Return Description
        End If
    End Function
End Class
