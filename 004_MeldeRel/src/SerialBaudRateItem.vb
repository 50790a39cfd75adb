' Wraps a SerialBaudRates value so that its text comes from ToString.
Imports DriverManager

Public Class SerialBaudRateItem
    Private _item As SerialBaudRates
    Public Property Item() As SerialBaudRates
        Get
            Return _item
        End Get
        Set(ByVal value As SerialBaudRates)
            _item = value
        End Set
    End Property

    Public Overrides Function ToString() As String
        ' Returns the underlying integer of Item as text when Item is a defined enum value, and an
        ' empty string otherwise.
        Dim values() As Integer = CType([Enum].GetValues(GetType(SerialBaudRates)), Integer())
        Dim i As Integer
        For i = 0 To values.Length - 1
            If values(i) = CInt(Item) Then
                Return values(i).ToString
            End If
        Next
        Return String.Empty
    End Function

    Public Sub New(ByVal item As SerialBaudRates)
        Me.Item = item
    End Sub
End Class
