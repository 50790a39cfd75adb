' Wraps a SerialStopBits value and shows it as "1" or "2".
Imports DriverManager

Public Class SerialStopBitsItem
    Private _item As SerialStopBits
    Private Shared _descriptions() As String = {"1", "2"}

    Public Property Item() As SerialStopBits
        Get
            Return _item
        End Get
        Set(ByVal value As SerialStopBits)
            _item = value
        End Set
    End Property

    Public Overrides Function ToString() As String
        ' The text comes from the matching value's position in Enum.GetValues, sorted by
        ' underlying value, so _descriptions must hold one entry per defined value in that order.
        ' An undefined Item returns an empty string.
        Dim values() As Integer = CType([Enum].GetValues(GetType(SerialStopBits)), Integer())
        Dim i As Integer
        For i = 0 To values.Length - 1
            If values(i) = CInt(Item) Then
                Return _descriptions(i)
            End If
        Next
        Return String.Empty
    End Function

    Public Sub New(ByVal item As SerialStopBits)
        Me.Item = item
    End Sub
End Class
