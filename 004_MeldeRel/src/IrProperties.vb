''' <summary>
''' Carrier settings of an IR port, with a Clone that IrPort uses so that each port owns a separate
''' copy.
''' </summary>
Public Class IrProperties
    Inherits Object
    Implements ICloneable

#Region "Members"
    ''' <summary>
    ''' These defaults apply to a new instance and to the reset that IrPort performs when it is
    ''' given Nothing.
    ''' </summary>
    Private _carrierFrequency As Integer = 38000
    Private _carrierDutyCycle As Integer = 33
    Private _hasCarrier As Boolean = True
#End Region

#Region "Constructor ++"
    Public Sub New()
    End Sub
#End Region

#Region "Properties"

    Public Property CarrierFrequency() As Integer
        Get
            Return _carrierFrequency
        End Get
        Set(ByVal value As Integer)
            _carrierFrequency = value
        End Set
    End Property

    Public Property CarrierDutyCycle() As Integer
        Get
            Return _carrierDutyCycle
        End Get
        Set(ByVal value As Integer)
            ' Clamps the value to 1..100, so 0 or -5 become 1 and 150 becomes 100.
            ' CarrierFrequency has no such check.
            _carrierDutyCycle = Math.Max(Math.Min(value, 100), 1)
        End Set
    End Property

    Public Property HasCarrier() As Boolean
        Get
            Return _hasCarrier
        End Get
        Set(ByVal Value As Boolean)
            _hasCarrier = Value
        End Set
    End Property

#End Region

#Region "Methods"
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Dim properties As New IrProperties
        properties.CarrierFrequency = Me.CarrierFrequency
        ' Going through the setter clamps the value again, but it is already in range.
        properties.CarrierDutyCycle = Me.CarrierDutyCycle
        properties.HasCarrier = Me.HasCarrier
        Return properties
    End Function
#End Region
End Class
