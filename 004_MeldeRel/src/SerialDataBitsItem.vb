' Wraps a SerialDataBits value and shows it as "7" or "8".
Imports DriverManager

Public Class SerialDataBitsItem
    Private _item As SerialDataBits
    Private Shared _descriptions() As String = {"7", "8"}

    Public Property Item() As SerialDataBits
        Get
            Return _item
        End Get
        Set(ByVal value As SerialDataBits)
            _item = value
        End Set
    End Property

    Public Overrides Function ToString() As String
        ' Picks the text by the value's position in Enum.GetValues, which orders by underlying
        ' value, so _descriptions needs one entry per defined value. An undefined Item gives an
        ' empty string.
        Dim values() As Integer = CType([Enum].GetValues(GetType(SerialDataBits)), Integer())
        Dim i As Integer
        For i = 0 To values.Length - 1
            If values(i) = CInt(Item) Then
                Return _descriptions(i)
            End If
        Next
        Return String.Empty
    End Function

    Public Sub New(ByVal item As SerialDataBits)
        Me.Item = item
    End Sub
End Class
