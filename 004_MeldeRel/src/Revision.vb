' Holds one revision of a device driver: its creation time, serial settings, queries and commands,
' filled from DriverFile records. The constructor copies the serial fields and queries, then
' merges commands through AddCommands, which later records for the same revision call again. A
' command matching an existing name, ignoring case, and the same IR flag is a duplicate.
' Duplicates are resolved by the overwrite mode kept in Drivers, or else by a dialog. Lookups find
' commands by table, description or exact bytes, and CompareTo orders revisions newest first.
Partial Public Class Revision
    Implements IComparable

    Public Name As String
    Public CreationDate As Date
    Public SerialSettings As SerialParams
    Public Queries As List(Of Query)
    Public Commands As List(Of Command)

    Public DefaultPowerOnCommand As Command
    Public DefaultPowerOffCommand As Command

    Public Sub New(ByVal Data As DriverFile)
        Me.New()
        ' Either branch leaves Queries non-Nothing after this constructor.
        If Data.Queries Is Nothing Then
            Queries = New List(Of Query)
        Else
            Queries = Data.Queries
        End If
        Name = Data.Revision
        CreationDate = Data.RevisionDate
        Dim sp As SerialParams = Data.SerParams
        ' A record without serial settings falls back to the SerialParams defaults of 9600 baud, 8
        ' data bits, no parity and 1 stop bit.
        If sp Is Nothing Then
            sp = New SerialParams
        End If

        ' The four values are copied field by field into SerialSettings rather than keeping the
        ' record's object.
        SerialSettings.BaudRate = sp.BaudRate
        SerialSettings.DataBits = sp.DataBits
        SerialSettings.Parity = sp.Parity
        SerialSettings.StopBits = sp.StopBits
        AddCommands(Data)
    End Sub

    ''' <summary>
    ''' Commands and Queries become new lists holding the same Command and Query objects.
    ''' SerialSettings and both default power commands are shared references.
    ''' </summary>
    Public Function Clone() As Revision
        Dim newobj As New Revision
        newobj.Name = Name
        newobj.Commands.AddRange(Commands)
        newobj.CreationDate = CreationDate
        newobj.SerialSettings = SerialSettings
        newobj.DefaultPowerOnCommand = DefaultPowerOnCommand
        newobj.DefaultPowerOffCommand = DefaultPowerOffCommand
        If Not Queries Is Nothing Then
            newobj.Queries = New List(Of Query)
            newobj.Queries.AddRange(Queries)
        End If
        Return newobj
    End Function

    Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
        If TypeOf (obj) Is Revision Then
            Dim tr As Revision = CType(obj, Revision)
            Dim result As Integer
            ' Negated so that later dates sort first. Equal dates fall back to Name, so "A"
            ' precedes "B".
            result = -CreationDate.CompareTo(tr.CreationDate)
            If result = 0 Then
                result = Name.CompareTo(tr.Name)
            End If
            Return result
        End If
        Throw New ArgumentException("object is not a Revision")
    End Function

    Public Sub AddCommands(ByVal Data As DriverFile)
        If Data.Commands Is Nothing Then
            Return
        End If
        For Each Cmd As Command In Data.Commands
            ' SameCommand reads TestName, so it is set before each Find. The lambda also requires
            ' the same IR flag, so an IR command and a serial command with one name are both kept.
            TestName = Cmd.GetName()
            Dim OldCmd As Command = Commands.Find(Function(c) SameCommand(c) AndAlso c.IsIR = Cmd.IsIR)
            ' The group is updated on any match of name and type, even if the user
            ' declines to overwrite.
            If Not Cmd.CommandGroup Is Nothing And Not OldCmd Is Nothing Then
                OldCmd.CommandGroup = Cmd.CommandGroup
            End If
            If OldCmd Is Nothing OrElse OldCmd.IsIR <> Cmd.IsIR Then
                Commands.Add(Cmd)
            Else  ' Dup command name
                Console.WriteLine("Duplicate Command name " & Cmd.GetName & " In driver " & Name)
                Dim ppt As Boolean = False
                Dim ask As Boolean = True
                ' Mode ALL overwrites without asking and mode NONE keeps the old command silently.
                ' Any other mode shows the dialog.
                If Drivers.GetInstance.GetOverwriteMode = Drivers.OVERWRITE_MODE_ALL Then
                    ask = False
                    ppt = True
                ElseIf Drivers.GetInstance.GetOverwriteMode = Drivers.OVERWRITE_MODE_NONE Then
                    ask = False
                    ppt = False
                End If

                If ask Then
                    DuplicateCommandDlg.SetVendor(Data.Vendor)
                    DuplicateCommandDlg.SetDevice(Data.Device)
                    DuplicateCommandDlg.SetRevision(Data.Revision)
                    DuplicateCommandDlg.SetCommand(Cmd.GetName)
                    Dim overwrite As Integer = DuplicateCommandDlg.ShowDialog()
                    ' The two "all" answers store a mode in Drivers, so later duplicates skip the
                    ' dialog. An answer matching none of the four constants leaves ppt False and
                    ' keeps the old command.
                    If overwrite = DuplicateCommandDlg.OVERWRITE_YES Then
                        ppt = True
                    ElseIf overwrite = DuplicateCommandDlg.OVERWRITE_YES_ALL Then
                        ppt = True
                        Drivers.GetInstance.SetOverwriteMode(Drivers.OVERWRITE_MODE_ALL)
                    ElseIf overwrite = DuplicateCommandDlg.OVERWRITE_NO Then
                        ppt = False
                    ElseIf overwrite = DuplicateCommandDlg.OVERWRITE_NO_ALL Then
                        ppt = False
                        Drivers.GetInstance.SetOverwriteMode(Drivers.OVERWRITE_MODE_NONE)
                    End If
                End If

                If ppt Then
                    ' CopyFrom changes the existing object in place, so references to it, such as
                    ' a default power command, see the new content.
                    OldCmd.CopyFrom(Cmd)
                End If
            End If
        Next
    End Sub

    Public Sub SetName(ByVal name As String)
        Me.Name = name
    End Sub

    Public Function GetName() As Object
        Return Name
    End Function

    ''' <summary>
    ''' Shared across instances; it passes the searched command name into SameCommand.
    ''' </summary>
    Private Shared TestName As String
    Public Function SameCommand(ByVal Cmd As Command) As Boolean
        If TestName.ToLower() = Cmd.GetName.ToLower() Then
            Return True
        End If
        Return False
    End Function

    Public Function GetCommands() As List(Of Command)
        Return Commands
    End Function
    Public Function GetTableCommands(table As String) As List(Of Command)
        Dim output As New List(Of Command)
        For Each Cmd As Command In Commands
            ' String.Compare returns 0 only for equal strings, compared case-sensitively. Two
            ' Nothing values also count as equal.
            If String.Compare(Cmd.CommandTable, table) = 0 Then
                output.Add(Cmd)
            End If
        Next
        Return output
    End Function

    ''' <summary>
    ''' Passing both flags as False always yields False. With only typeIR True, the result is True
    ''' only if some command reports GetIR.
    ''' </summary>
    Public Function HasCommandsOfType(ByVal typeIR As Boolean, ByVal typeSerial As Boolean) As Boolean
        For Each Cmd As Command In Commands
            If (typeIR AndAlso Cmd.GetIR()) Then
                Return True
            End If
            If (typeSerial AndAlso Not Cmd.GetIR()) Then
                Return True
            End If
        Next
        Return False
    End Function


    Public Function GetCommandByName(ByVal name As String) As Command
        For Each Cmd As Command In Commands
            ' This matches Description exactly and case-sensitively, not GetName, and the first
            ' match wins.
            If Cmd.Description = name Then Return Cmd
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the first command whose bytes equal the given array element by element. A Nothing
    ''' argument never matches, so the result is Nothing.
    ''' </summary>
    Public Function GetCommandByBytes(ByVal bytes As Byte()) As Command
        Dim b() As Byte = {}
        Dim bdiff As Boolean = False
        Dim i As Integer

        For Each Cmd As Command In Commands
            Call Cmd.GetBytes(b)
            If bytes IsNot Nothing And b IsNot Nothing Then
                ' Lengths are compared first, so {1,2} never matches a command holding {1,2,3}.
                If bytes.Length = b.Length Then
                    ' Reset for each candidate; the inner loop runs to the end even after a
                    ' difference.
                    bdiff = False
                    For i = 0 To bytes.Length - 1
                        If bytes(i) <> b(i) Then bdiff = True
                    Next
                    If Not bdiff Then
                        GetCommandByBytes = Cmd
                        Exit Function
                    End If
                End If
            End If
        Next

        GetCommandByBytes = Nothing
    End Function

    Public Overrides Function ToString() As String
        Return Name
    End Function
End Class
