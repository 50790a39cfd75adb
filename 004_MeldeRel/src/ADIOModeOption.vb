''' <summary>
''' Wraps an ADIOMode value so it can be displayed as a readable label through ToString, while Value
''' exposes the same mode as its underlying integer.
''' </summary>
Public Class ADIOModeOption
    Private _mode As ADIOMode
    Public Property Mode() As ADIOMode
        Get
            Return _mode
        End Get
        Set(ByVal value As ADIOMode)
            _mode = value
        End Set
    End Property
    Public ReadOnly Property Value() As Integer
        Get
            ' Returns the enum member's numeric value through implicit enum-to-Integer conversion.
            Return _mode
        End Get
    End Property
    Public Sub New(ByVal mode As ADIOMode)
        Me.Mode = mode
    End Sub
    Public Overrides Function ToString() As String
        ' The label starts empty, so any mode that matches none of the seven branches below yields
        ' an empty string.
        Dim s As String = String.Empty
        If _mode = ADIOMode.Lower_Than Then
            s = "Value is Lower than:"
        ElseIf _mode = ADIOMode.Higher_Than Then
            s = "Value is Higher than:"
        ElseIf _mode = ADIOMode.Between_Levels Then
            s = "Value is between:"
        ElseIf _mode = ADIOMode.High_To_Low Then
            s = "Level Moved from High to Low"
        ElseIf _mode = ADIOMode.Low_To_High Then
            s = "Level Moved from Low to High"
        ElseIf _mode = ADIOMode.Low_For_Time Then
            s = "Level Is Low for:"
        ElseIf _mode = ADIOMode.High_For_Time Then
            s = "Level Is High for:"
        End If
        Return s
    End Function
End Class
