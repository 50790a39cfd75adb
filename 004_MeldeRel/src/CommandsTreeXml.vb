Imports System.Xml

''' <summary>
''' The commands tree (driversTree.xml in the working directory): command groups and the command
''' names in each, as
''' &lt;CommandsTree&gt;&lt;Group Name="Transport"&gt;&lt;Command Name="Play"/&gt;&lt;/Group&gt;&lt;/CommandsTree&gt;.
''' </summary>
Public Class CommandsTreeXml
    Private _doc As New XmlDocument

    Public Sub New()
        ' This empty root lets every query find a DocumentElement even when no file is loaded.
        _doc.AppendChild(_doc.CreateElement("CommandsTree"))
    End Sub

    ''' <summary>
    ''' A missing or unreadable file gives an empty tree.
    ''' </summary>
    Public Sub New(ByVal fileName As String)
        Me.New()
        Try
            If System.IO.File.Exists(fileName) Then
                Dim doc As New XmlDocument
                doc.Load(fileName)
                ' The loaded document replaces the empty one only after Load succeeds, so a parse
                ' failure keeps the empty tree. A root with no Group children makes the queries
                ' return nothing.
                _doc = doc
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub Save(ByVal fileName As String)
        _doc.Save(fileName)
    End Sub

    Public Function GetCommandGroupByCommandName(ByVal commandName As String) As String
        ' The first match in document order wins. A command listed in two groups returns the
        ' earlier group, and a name not found returns Nothing.
        For Each cmd As XmlElement In _doc.DocumentElement.SelectNodes("Group/Command")
            If cmd.GetAttribute("Name") = commandName Then Return CType(cmd.ParentNode, XmlElement).GetAttribute("Name")
        Next
        Return Nothing
    End Function

    Public Function GetCommandsByGroup(ByVal groupName As String) As List(Of String)
        Dim result As New List(Of String)
        For Each grp As XmlElement In _doc.DocumentElement.SelectNodes("Group")
            ' The loop does not stop at the first match, so every group with this name adds its
            ' commands in document order.
            If grp.GetAttribute("Name") = groupName Then
                For Each cmd As XmlElement In grp.SelectNodes("Command")
                    result.Add(cmd.GetAttribute("Name"))
                Next
            End If
        Next
        Return result
    End Function

    ''' <summary>
    ''' Adds the groups and commands of other that this tree lacks.
    ''' </summary>
    Public Sub Combine(ByVal other As CommandsTreeXml)
        For Each grp As XmlElement In other._doc.DocumentElement.SelectNodes("Group")
            Dim name As String = grp.GetAttribute("Name")
            Dim mine As XmlElement = Nothing
            For Each g As XmlElement In _doc.DocumentElement.SelectNodes("Group")
                ' When several groups share the name, the last one found receives the new
                ' commands.
                If g.GetAttribute("Name") = name Then mine = g
            Next
            If mine Is Nothing Then
                mine = _doc.CreateElement("Group")
                mine.SetAttribute("Name", name)
                _doc.DocumentElement.AppendChild(mine)
            End If
            For Each cmd As XmlElement In grp.SelectNodes("Command")
                ' The list is rebuilt for each command, so commands appended earlier in this loop
                ' count as present. For example, this tree has Transport{Play} and other has
                ' Transport{Play, Stop, Stop}: only one Stop is appended.
                If Not GetCommandsByGroup(name).Contains(cmd.GetAttribute("Name")) Then
                    Dim c As XmlElement = _doc.CreateElement("Command")
                    c.SetAttribute("Name", cmd.GetAttribute("Name"))
                    mine.AppendChild(c)
                End If
            Next
        Next
    End Sub
End Class
