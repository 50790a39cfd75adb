' Wraps a SerialParity value for display and parses parity text back into the enum.
Imports DriverManager

Public Class SerialParityItem
    Private _item As SerialParity
    Private Shared _descriptions() As String = {"None", "Odd", "Even"}

    Public Property Item() As SerialParity
        Get
            Return _item
        End Get
        Set(ByVal value As SerialParity)
            _item = value
        End Set
    End Property

    Public Overrides Function ToString() As String
        ' The text is indexed by the underlying value, and values of 3 and above get an empty
        ' string.
        If CInt(Item) < _descriptions.Length Then
            Return _descriptions(CInt(Item))
        End If
        Return String.Empty
    End Function

    Public Sub New(ByVal item As SerialParity)
        Me.Item = item
    End Sub
    Public Shared Function GetItemByString(ByVal s As String) As SerialParity
        ' Reads only the first character, ignoring case, so "even", "E" and "Evil" all give Even.
        ' An empty or unrecognised string gives None.
        If s.Length = 0 Then Return SerialParity.None
        Select Case s.Substring(0, 1).ToUpper
            Case "N"
                Return SerialParity.None
            Case "O" ' Odd
                Return SerialParity.Odd
            Case "E" ' Even
                Return SerialParity.Even
            Case "M" ' Mark
                Return SerialParity.Mark
            Case "S" ' Space
                Return SerialParity.Space
            Case Else
                Return SerialParity.None
        End Select
    End Function
End Class
