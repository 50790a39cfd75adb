''' <summary>
''' Groups one device's vendor, revision, serial settings, commands, queries and power strings; its
''' lists stay Nothing until assigned.
''' </summary>
Public Structure DriverFile
    Dim Vendor As String
    Dim Device As String
    Dim Revision As String
    Dim RevisionDate As Date
    Dim Commands As List(Of Command)
    Dim SerParams As SerialParams
    Dim Queries As List(Of Query)
    Dim PowerOn As String
    Dim PowerOff As String
    Dim Groups As List(Of String)
End Structure
