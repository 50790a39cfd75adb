''' <summary>
''' Groups the revisions of one named device, built from DriverFile records. The first record
''' creates the device, and each later one is merged through AddRevision. AddRevision either creates
''' a revision or appends commands to an existing one matched by name, ignoring case. After each
''' merge, the record's PowerOn and PowerOff descriptions pick the default power commands.
''' GetRevisions and GetLatestRevision sort the revision list in place, newest first.
''' </summary>
Public Class Device
    Implements IComparable
    Public Name As String
    Public Revisions As List(Of Revision)

    Public Sub New()
        Name = ""
        Revisions = New List(Of Revision)
    End Sub

    Public Sub New(ByVal Data As DriverFile)
        Name = Data.Device
        Revisions = New List(Of Revision)
        AddRevision(Data)
    End Sub

    ''' <summary>
    ''' The copy gets its own list, but it holds the same Revision objects, so a change to a
    ''' revision shows through both devices.
    ''' </summary>
    Public Function Clone() As Device
        Dim newobj As New Device
        newobj.Name = Name
        newobj.Revisions.AddRange(Revisions)
        Return newobj
    End Function

    ''' <summary>
    ''' Orders devices by Name with culture-aware, case-sensitive String.CompareTo. Any other
    ''' argument, Nothing included, throws ArgumentException.
    ''' </summary>
    Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
        If TypeOf (obj) Is Device Then
            Dim td As Device = CType(obj, Device)
            Dim result As Integer
            result = Name.CompareTo(td.Name)
            Return result
        End If

        Throw New ArgumentException("object is not a Device")
    End Function

    Public Sub AddRevision(ByVal Data As DriverFile)
        ' A record without a revision name adds nothing and leaves the power defaults untouched.
        If Data.Revision Is Nothing Then
            Return
        End If
        ' SameRevision reads this shared field, so it must be assigned right before Find. The
        ' match ignores case, so "Rev A" and "rev a" merge into one revision.
        TestName = Data.Revision
        Dim Rev As Revision = Revisions.Find(AddressOf SameRevision)
        If IsNothing(Rev) Then
            Revisions.Add(New Revision(Data))
        Else
            Rev.AddCommands(Data)
        End If

        ' Rev still holds the Find result here, so this branch runs only for a matched revision.
        ' Its queries are replaced by the record's, even when the record has none.
        If Rev IsNot Nothing Then  ' revision data appended
            Rev.Queries = Data.Queries
            Dim Cmd As Command
            For Each Cmd In Rev.GetCommands()
                ' When several commands share a description, the last one in the list becomes the
                ' default.
                If Cmd.Description = Data.PowerOn Then
                    Rev.DefaultPowerOnCommand = Cmd
                ElseIf Cmd.Description = Data.PowerOff Then
                    Rev.DefaultPowerOffCommand = Cmd
                End If
            Next

        Else  ' revision added
            ' For a new revision, every revision of this device is rescanned against the record's
            ' power descriptions, so defaults on older revisions can change as well.
            For Each Rev In Revisions
                Dim Cmd As Command
                For Each Cmd In Rev.GetCommands()
                    If Cmd.Description = Data.PowerOn Then
                        Rev.DefaultPowerOnCommand = Cmd
                    ElseIf Cmd.Description = Data.PowerOff Then
                        Rev.DefaultPowerOffCommand = Cmd
                    End If
                Next
            Next
        End If
    End Sub

    Public Sub SetName(ByVal name As String)
        Me.Name = name
    End Sub

    Public Function GetName() As Object
        Return Name
    End Function

    ''' <summary>
    ''' Shared by all Device instances; it carries the revision name into the Find predicate.
    ''' </summary>
    Private Shared TestName As String
    Public Function SameRevision(ByVal Rev As Revision) As Boolean
        If TestName.ToLower() = Rev.GetName.ToLower() Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' The list is sorted in place, newest first, and the live list is returned, not a copy.
    ''' </summary>
    Public Function GetRevisions() As List(Of Revision)
        Revisions.Sort()
        Return Revisions
    End Function

    ''' <summary>
    ''' After sorting, index 0 holds the revision with the latest CreationDate; ties are broken by
    ''' name. An empty list returns Nothing.
    ''' </summary>
    Public Function GetLatestRevision() As Revision
        Revisions.Sort()
        If (Revisions.Count > 0) Then
            Return Revisions(0)
        End If
        Return Nothing
    End Function

    Public Function HasCommandsOfType(ByVal typeIR As Boolean, ByVal typeSerial As Boolean) As Boolean
        For Each Rev As Revision In Revisions
            If Rev.HasCommandsOfType(typeIR, typeSerial) Then
                Return True
            End If
        Next
        Return False
    End Function

    Public Overrides Function ToString() As String
        Return Name
    End Function
End Class
