' Describes a trigger tied to one AdioPort and one ADIOMode, with lower and upper thresholds and a
' seconds/minutes pair that start at 0.8, 2, 5 and 5. Callers either build it empty and set the
' properties, or pass mode and port to the second constructor. Both paths fix the trigger type to
' ADIO. Duplicate is not overridden here, so a duplicate comes back as a plain BasicTrigger.
Imports Telvilor.DriverManager.BasicModels
Public Class ADIOTrigger
    Inherits BasicTrigger
    Private _port As New AdioPort
    Private _adioMode As ADIOMode
    Private _lowerThreshold As Decimal = 0.8
    Private _upperThreshold As Decimal = 2
    Private _seconds As Integer = 5
    Private _minutes As Integer = 5

    Public Sub New()
        _type = TriggerType.ADIO
    End Sub
    ''' <summary>
    ''' The parameterless base constructor runs implicitly first and sets the type to Basic, so the
    ''' ADIO assignment at the end is the one that sticks.
    ''' </summary>
    Public Sub New(ByVal type As ADIOMode, ByVal portaddress As AdioPort)
        Me.Port = portaddress
        Me.AdioMode = type
        _type = TriggerType.ADIO
    End Sub
    Public Property AdioMode() As ADIOMode
        Get
            Return _adioMode
        End Get
        Set(ByVal value As ADIOMode)
            _adioMode = value
        End Set
    End Property

    Public Property Port() As AdioPort
        Get
            Return _port
        End Get
        Set(ByVal value As AdioPort)
            _port = value
        End Set
    End Property
    ''' <summary>
    ''' Each setter stores any value it gets, and nothing keeps LowerThreshold below UpperThreshold.
    ''' </summary>
    Public Property UpperThreshold() As Decimal
        Get
            Return _upperThreshold
        End Get
        Set(ByVal value As Decimal)
            _upperThreshold = value
        End Set
    End Property
    Public Property LowerThreshold() As Decimal
        Get
            Return _lowerThreshold
        End Get
        Set(ByVal value As Decimal)
            _lowerThreshold = value
        End Set
    End Property
    Public Property Seconds() As Integer
        Get
            Return _seconds
        End Get
        Set(ByVal value As Integer)
            _seconds = value
        End Set
    End Property
    Public Property Minutes() As Integer
        Get
            Return _minutes
        End Get
        Set(ByVal value As Integer)
            _minutes = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other triggers, this ignores Description and yields "port - modename".
    ''' Enum.GetName returns Nothing for a value outside ADIOMode, which formats as empty. A Port of
    ''' Nothing throws here.
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim name As String = [Enum].GetName(GetType(ADIOMode), Me.AdioMode)
        Return [String].Format("{0} - {1}", Me.Port.ToString(), name)
    End Function
End Class
