''' <summary>
''' The rest of Revision: its constructor and the lookups by name, reply and table.
''' </summary>
Partial Public Class Revision
    ''' <summary>
    ''' Device kind shown by the project tree (Projector, Display...); Nothing shows as generic.
    ''' </summary>
    Public DeviceType As String

    Public Sub New()
        Name = ""
        SerialSettings = New SerialParams
        Commands = New List(Of Command)
        Queries = New List(Of Query)
    End Sub

    ''' <summary>
    ''' Like GetCommandByName(name), but only a command of the given IR and serial-reply kind.
    ''' </summary>
    Public Function GetCommandByName(ByVal name As String, ByVal isIR As Boolean, ByVal isReply As Boolean) As Command
        For Each Cmd As Command In Commands
            If Cmd.Description = name AndAlso Cmd.IsIR = isIR AndAlso Cmd.IsSerialReply = isReply Then Return Cmd
        Next
        Return Nothing
    End Function

    Public Function GetTableCommands(ByVal table As String, ByVal isIR As Boolean) As List(Of Command)
        Return GetTableCommands(table).FindAll(Function(c As Command) c.IsIR = isIR)
    End Function

    Public Function GetSerialReplyCommands() As List(Of Command)
        Return Commands.FindAll(Function(c As Command) c.IsSerialReply)
    End Function

    Public Function GetQuery(ByVal name As String) As Query
        If Queries Is Nothing Then Return Nothing
        Return Queries.Find(Function(q As Query) q.QueryName = name)
    End Function
End Class
