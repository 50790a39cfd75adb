Imports System.Xml.Serialization

''' <summary>
''' One driver command: its name, its bytes, and whether it is an IR signal, a serial reply or a
''' row of a command table. Kept in Revision.Commands and saved with the drivers XML.
''' </summary>
Public Class Command
    Public Description As String = ""
    Public Bytes As Byte()
    Public IsIR As Boolean = False
    Public IsSerialReply As Boolean = False
    Public CommandGroup As String
    Public DriverCommand As String = ""
    Public CommandColor As Integer = 0
    Public CommandTable As String
    Public CommandTableIndex As Integer = 0
    Public CommandTableLevel As Integer = 0

    <XmlIgnore()> Public isDriverCommand As Boolean = False

    ' Where the command was found, set by Drivers.FindCommands.
    Private _vendor As String = ""
    Private _device As String = ""
    Private _revision As String = ""
    Private _command As String = ""

    Public Sub New()
    End Sub

    Public Sub New(ByVal name As String)
        Description = name
    End Sub

    Public Sub New(ByVal name As String, ByVal data As Byte())
        Description = name
        Bytes = data
    End Sub

    Public Sub New(ByVal name As String, ByVal data As Byte(), ByVal ir As Boolean)
        Description = name
        Bytes = data
        IsIR = ir
    End Sub

    Public Sub New(ByVal other As Command)
        CopyFrom(other)
    End Sub

    Public Sub CopyFrom(ByVal other As Command)
        Description = other.Description
        If other.Bytes IsNot Nothing Then Bytes = CType(other.Bytes.Clone(), Byte()) Else Bytes = Nothing
        IsIR = other.IsIR
        IsSerialReply = other.IsSerialReply
        CommandGroup = other.CommandGroup
        DriverCommand = other.DriverCommand
        CommandColor = other.CommandColor
        CommandTable = other.CommandTable
        CommandTableIndex = other.CommandTableIndex
        CommandTableLevel = other.CommandTableLevel
    End Sub

    ''' <summary>
    ''' A command that belongs to a table is sent through its table, not on its own.
    ''' </summary>
    <XmlIgnore()> Public ReadOnly Property CommandTableUse As Boolean
        Get
            Return Not String.IsNullOrEmpty(CommandTable)
        End Get
    End Property

    Public Function GetName() As String
        Return Description
    End Function

    Public Sub SetName(ByVal name As String)
        Description = name
    End Sub

    Public Function GetIR() As Boolean
        Return IsIR
    End Function

    ''' <summary>
    ''' Copies the command's bytes into bytes and returns their count; 0 when it has none.
    ''' </summary>
    Public Function GetBytes(ByRef data As Byte()) As Integer
        If Bytes Is Nothing Then
            data = Nothing
            Return 0
        End If
        data = CType(Bytes.Clone(), Byte())
        Return data.Length
    End Function

    Public Sub SetBytes(ByVal data As Byte())
        Bytes = data
    End Sub

    Public Function IsEmpty() As Boolean
        Return Bytes Is Nothing OrElse Bytes.Length = 0
    End Function

    Public Function GetBytesDisplayAsDecimal() As String
        Return Globals.BytesVectorToDecimal(Bytes)
    End Function

    Public Sub SetVendor(ByVal s As String)
        _vendor = s
    End Sub
    Public Function GetVendor() As String
        Return _vendor
    End Function
    Public Sub SetDevice(ByVal s As String)
        _device = s
    End Sub
    Public Function GetDevice() As String
        Return _device
    End Function
    Public Sub SetRevision(ByVal s As String)
        _revision = s
    End Sub
    Public Function GetRevision() As String
        Return _revision
    End Function
    Public Sub SetCommand(ByVal s As String)
        _command = s
    End Sub
    Public Function GetCommand() As String
        Return _command
    End Function

    Public Overrides Function ToString() As String
        Return Description
    End Function
End Class
