' Holds the settings of a general-purpose I/O port. AdioProperties keeps direction, digital or
' analog mode, pull-up and open flags, together with a lower and an upper threshold. AdioPort
' attaches one such object to a GeneralPort addressed in the ADIO group. Thresholds do not follow
' the flags on their own, so after changing Isdigital or IsPullup a caller has to call
' SetDefaultThreshold to reset them.
Imports System.Xml.Serialization

Public Class AdioProperties
    Inherits Object
    Implements ICloneable

    ''' <summary>
    ''' Set default threshold values based on Opaque settings.
    ''' Default threshold values as follows :
    ''' It is digital pullup - If Opaque, Lower threshold = 0.5V, Upper threshold = 1.5V    
    ''' It is digital - If Opaque, Lower threshold = 0.8V, Upper threshold = 2.2 V
    ''' It is analog - If Opaque, Lower threshold = 0V, Upper threshold = 30 V 
    ''' </summary>
    ''' <remarks></remarks>
    Private _isInput As Boolean = True
    Private _isdigital As Boolean = True
    Private _isPullup As Boolean = False
    Private _isOpen As Boolean = True
    ''' <summary>
    ''' These defaults describe a digital input without pull-up, matching the 0.8 and 2.2 pair that
    ''' SetDefaultThreshold gives for that case.
    ''' </summary>
    Private _lowerThreshold As Decimal = 0.8D
    Private _upperThreshold As Decimal = 2.2D

#Region " Properties "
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

    ''' <summary>
    ''' Chooses the pair from the digital and pull-up flags only. Pull-up counts only in digital
    ''' mode, so Isdigital False with IsPullup True falls through to 0 and 30.
    ''' </summary>
    Public Sub SetDefaultThreshold()
        If _isdigital And _isPullup Then
            _lowerThreshold = 0.5D
            _upperThreshold = 1.5D
        ElseIf _isdigital Then
            _lowerThreshold = 0.8D
            _upperThreshold = 2.2D
        Else
            _lowerThreshold = 0
            _upperThreshold = 30
        End If
    End Sub

    Public Property IsOpen() As Boolean
        Get
            Return _isOpen
        End Get
        Set(ByVal value As Boolean)
            _isOpen = Value
        End Set
    End Property

    Public Property IsInput() As Boolean
        Get
            Return _isInput
        End Get
        Set(ByVal value As Boolean)
            _isInput = Value
        End Set
    End Property
    Public Property Isdigital() As Boolean
        Get
            Return _isdigital
        End Get
        Set(ByVal value As Boolean)
            _isdigital = Value
        End Set
    End Property
    Public Property IsPullup() As Boolean
        Get
            Return _isPullup
        End Get
        Set(ByVal value As Boolean)
            _isPullup = Value
        End Set
    End Property


#End Region

#Region " Methods "
    Public Function Clone() As Object Implements System.ICloneable.Clone
        ' All six fields are value types, so the copy is fully independent of this instance.
        Dim Props As New AdioProperties
        Props.IsInput = IsInput
        Props.Isdigital = Isdigital
        Props.IsPullup = IsPullup
        Props.IsOpen = IsOpen
        Props.LowerThreshold = Me.LowerThreshold
        Props.UpperThreshold = Me.UpperThreshold
        Return Props
    End Function
#End Region

End Class


<XmlRoot("CMAdioPort")> Public Class AdioPort
    Inherits GeneralPort

#Region " Members "
    Private _properties As New AdioProperties

#End Region

#Region " Properties "
    Public Property Properties() As AdioProperties
        Get
            Return _properties
        End Get
        Set(ByVal value As AdioProperties)
            ' Stores the given object itself rather than a clone, so edits made through the
            ' caller's reference reach this port.
            _properties = value
        End Set
    End Property
    ''' <summary>
    ''' This label is used by GeneralPort.ToString, giving for example "[2] GPI/O.4".
    ''' </summary>
    Public Overrides ReadOnly Property Name() As String
        Get
            Return "GPI/O"
        End Get
    End Property
#End Region

    Public Sub New()
        MyBase.New()
        ' Group 6 is PortGroupId.ADIO, so PortType reports ADIO.
        Me.PortAddress.GroupId = 6
    End Sub


End Class
