''' <summary>
''' A ControlModule subtype with no members of its own; both constructors pass straight to the base.
''' </summary>
Public Class VirtualDeviceController
    Inherits ControlModule


    Public Sub New()
        MyBase.New()

    End Sub

    Public Sub New(ByVal controldevice As ControlDevice, ByVal id As Integer)
        MyBase.New(controldevice, id)

    End Sub

End Class
