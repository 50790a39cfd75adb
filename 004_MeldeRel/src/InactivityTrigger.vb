''' <summary>
''' Marks a trigger of type Inactivity with a TimeOut that starts at 5. ToString gives Description
''' or "Device Inactivity", and Duplicate returns a plain BasicTrigger.
''' </summary>
Public Class InactivityTrigger
    Inherits BasicTrigger
    Private _timeout As Integer = 5
    Public Property TimeOut() As Integer
        Get
            Return _timeout
        End Get
        Set(ByVal value As Integer)
            _timeout = value
        End Set
    End Property
    Public Sub New()
        MyBase.New()
        _type = TriggerType.Inactivity
    End Sub
    Public Overrides Function ToString() As String
        If [String].IsNullOrEmpty(Description) Then
            Return "Device Inactivity"
        Else
            Return Description
        End If
    End Function
End Class
