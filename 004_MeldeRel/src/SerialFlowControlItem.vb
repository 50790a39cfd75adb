' Wraps a SerialFlowControl value and shows it as descriptive text.
Imports DriverManager

Public Class SerialFlowControlItem
    Private _item As SerialFlowControl
    Private Shared _descriptions() As String = {"None", "Hardware (RTS/CTS)", "Software (Xon/Xoff)"}

    Public Property Item() As SerialFlowControl
        Get
            Return _item
        End Get
        Set(ByVal value As SerialFlowControl)
            _item = value
        End Set
    End Property

    Public Overrides Function ToString() As String
        ' Indexes the texts by the underlying value itself: 0 gives "None", 2 gives the Xon/Xoff
        ' text, and 3 or more give an empty string.
        If CInt(Item) < _descriptions.Length Then
            Return _descriptions(CInt(Item))
        End If
        Return String.Empty
    End Function

    Public Sub New(ByVal item As SerialFlowControl)
        Me.Item = item
    End Sub
End Class
