Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization

''' <summary>
''' Process-wide settings object. Its public fields are what XmlSerializer writes, so renaming one
''' changes the XML element name. Older files then lose that value and fall back to the default.
''' </summary>
Public Class Settings
#Region "Members"
    Private Shared _singleton As Settings
#End Region

#Region "Properties"
    Public expertMode As Integer = 0
    Public discoverTimeout As Integer = 2
    Public window As New WindowSettings
    Public application As New ApplicationSettings
#End Region

#Region "Menbers"
    Public lastIP As String = "0.0.0.0"
    Public LastUdpLocalPort As Integer = 0

    ''' <summary>
    ''' Unnamed mutex, so it only serialises threads of this process. It guards creation of the
    ''' instance, not Save or Load.
    ''' </summary>
    Private Shared _mu As New System.Threading.Mutex

#End Region

#Region "Private Functions"
    Private Shared Sub InitSingleton()
        _mu.WaitOne()
        Try
            If _singleton Is Nothing Then
                _singleton = New Settings
            End If
        Finally
            _mu.ReleaseMutex()
        End Try
    End Sub
#End Region

#Region "Functions"

    Public Shared Function GetInstance() As Settings
        InitSingleton()
        Return _singleton
    End Function

    Public Function GetExpertMode() As Integer
        Return expertMode
    End Function

    ''' <summary>
    ''' The connection the connect dialog made last (GeneralComm.LastConnection); before any, none
    ''' to lastIP.
    ''' </summary>
    Public Function GetLastConnection() As ConnectionDetails
        If LastConnection IsNot Nothing Then Return LastConnection
        Return New ConnectionDetails(GeneralComm.CommunicationMethods.No_Communication, lastIP, 50000, 1)
    End Function

    Public Shared Sub Save(ByVal settingsFileName As String)
        InitSingleton()
        ' Serialization of the singelton
        Dim writer As StreamWriter = Nothing
        Try
            ' Prepare a serializer for KSettings serialization.
            Dim serializer As New XmlSerializer(GetType(Settings))
            ' Create a writer used to save to file.
            writer = New StreamWriter(settingsFileName)
            serializer.Serialize(writer, (_singleton))
        Catch ex As Exception
            ' cannot save to file.
            KMain.MessageDialog.ShowDialog("Settings.Save failed:" & Constants.vbCrLf & ex.Message, False)
        Finally
            If Not writer Is Nothing Then
                writer.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the instance on success. Anyone holding an object from an earlier GetInstance keeps
    ''' the old values. On failure the existing instance stays and False is returned.
    ''' </summary>
    Public Shared Function Load(ByVal settingsFileName As String) As Boolean
        InitSingleton()
        ' Prepare a default serializer for the CSettings class.
        Dim serializer As New XmlSerializer(GetType(Settings))
        ' Assign callback functions to the serializer's events
        AddHandler serializer.UnknownNode, AddressOf serializer_UnknownNode
        AddHandler serializer.UnknownAttribute, AddressOf serializer_UnknownAttribute

        Dim ret As Boolean = False
        Dim reader As FileStream = Nothing
        Try
            ' Deserialize from the settings file.
            reader = New FileStream(settingsFileName, FileMode.Open)
            ' Deserialize and type cast the CSettings instance.
            _singleton = DirectCast(serializer.Deserialize(reader), Settings)

            ' We are  done with the reader object after the deserialization.
            reader.Close()

            ret = True
        Catch ex As Exception
            ' The reader cannot be opened, perhaps the file is missing.
            If TypeOf ex Is IO.FileNotFoundException Then
                'this is expected situation , do not show any error to user
            Else
                KMain.ErrorDialog.ShowDialog("Settings.Load failed:" & Constants.vbCrLf & ex.Message, True)
            End If
        Finally
            If Not (reader Is Nothing) Then
                reader.Close()
            End If
        End Try

        Return ret
    End Function

    Public Shared Function LoadDefault(ByVal defaultSettingsFileName As String) As Boolean
        ' A missing default file returns False before Load runs, so no dialog appears.
        If Not IO.File.Exists(defaultSettingsFileName) Then
            Return False
        End If
        Return Load(defaultSettingsFileName)
    End Function

    Private Shared Sub serializer_UnknownNode(ByVal sender As Object, ByVal e As XmlNodeEventArgs)
    End Sub

    Private Shared Sub serializer_UnknownAttribute(ByVal sender As Object, ByVal e As XmlAttributeEventArgs)
        Dim attr As XmlAttribute = e.Attr
    End Sub

#End Region

#Region "WindowSettings"
    Public Class WindowSettings
        Public _state As FormWindowState
        Public _location As Point
        Public _size As Size = New Size(1001, 761) ' MainForm's own size until one is saved
        ''' <summary>
        ''' Clamps negative values to zero, e.g. X = -8 becomes 0. Large values are left as they
        ''' are, and a size can end up 0 x 0.
        ''' </summary>
        Public Sub Normalize()
            ' Trivial solution for a "corrupted" values in the *.xml files
            If _location.X < 0 Then
                _location.X = 0
            End If
            If _location.Y < 0 Then
                _location.Y = 0
            End If
            If _size.Width < 0 Then
                _size.Width = 0
            End If
            If _size.Height < 0 Then
                _size.Height = 0
            End If
        End Sub

        End Class
#End Region

#Region "ApplicationSettings"
    Public Class ApplicationSettings
        Public _autoSave As Boolean = False
        Public _showUsbDriverMsg As Boolean = True
    End Class
#End Region

End Class
