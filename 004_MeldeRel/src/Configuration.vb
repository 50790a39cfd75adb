' Saves and loads a Configuration object as XML, optionally through the Encryption helper, and
' builds a short text summary of it. Save and Load each build an XmlSerializer with the same list
' of derived trigger, action and controller types, so that subclasses stored in base-typed members
' can round-trip. Load collects the names of unknown attributes into a shared buffer that is reset
' on each call. Both methods report errors through KMain.ErrorDialog rather than throwing.
Imports MeldeRel.Trigger
Imports MeldeRel.Action
Imports DriverManager
Imports System.Text
Imports System.Xml
Imports System.IO
Imports System.Xml.Serialization


Public Class Configuration

    ''' <summary>
    ''' Written by Save just before serializing, so a loaded file shows the build that last saved
    ''' it; ToPrinter prints it.
    ''' </summary>
    Public softwareVersion As String
    Public master As MasterController

    ''' <summary>
    ''' Errors are caught and shown in a dialog, not rethrown, so the caller gets no signal that the
    ''' save failed.
    ''' </summary>
    Overloads Shared Sub Save(ByRef config As Configuration, ByVal fileName As String, ByVal WithEnc As Boolean)

        config.softwareVersion = Application.ProductVersion  'every save updates the version

        Dim sw As StreamWriter = Nothing
        Try
            ' XmlSerializer must be told every derived type that can appear where a base type is
            ' declared. A new trigger or action subclass must be added here and in Load, or
            ' serialization fails. Bound 29 gives indices 0 to 29, all filled.
            Dim extraTypes(29) As System.Type

            extraTypes(0) = GetType(StartupTrigger)
            extraTypes(1) = GetType(ScheduleTrigger)
            extraTypes(2) = GetType(InactivityTrigger)
            extraTypes(3) = GetType(ButtonTrigger)
            extraTypes(4) = GetType(KnobTrigger)
            extraTypes(5) = GetType(BasicTrigger)

            extraTypes(6) = GetType(BasicAction)
            extraTypes(7) = GetType(PanelAction)
            extraTypes(8) = GetType(SwitcherAction)
            extraTypes(9) = GetType(PowerAmpAction)
            extraTypes(10) = GetType(PortAction)
            extraTypes(11) = GetType(ButtonAction)
            extraTypes(12) = GetType(KnobAction)
            extraTypes(13) = GetType(LabelAction)
            extraTypes(14) = GetType(MonitorEventsTrigger)
            extraTypes(15) = GetType(ScheduleTask)
            extraTypes(16) = GetType(TimerTrigger)
            extraTypes(17) = GetType(TimerAction)
            extraTypes(18) = GetType(TableAction)
            extraTypes(19) = GetType(LedAction)
            extraTypes(20) = GetType(ADIOTrigger)
            extraTypes(21) = GetType(VirtualDeviceController)
            extraTypes(22) = GetType(DelayAction)
            extraTypes(23) = GetType(KeypadAction)
            extraTypes(24) = GetType(Command)
            extraTypes(25) = GetType(QueryAction)
            extraTypes(26) = GetType(QueryTrigger)
            extraTypes(27) = GetType(ActionGroupTrigger)
            extraTypes(28) = GetType(ActionGroupAction)
            extraTypes(29) = GetType(SiteCtrlMsgAction)
            Dim serializer As XmlSerializer = New XmlSerializer(GetType(Configuration), extraTypes)

            Dim memst As MemoryStream

            ' Serializes into memory first so the plain and encrypted branches write from the same
            ' buffer.
            memst = New System.IO.MemoryStream()
            sw = New StreamWriter(memst)

            serializer.Serialize(sw, config)
            ' Without encryption the raw XML bytes go straight to disk. Otherwise
            ' Encryption.SaveFile writes them under a fixed label, and a False result becomes an
            ' exception so the catch below reports it.
            If WithEnc = False Then
                IO.File.WriteAllBytes(fileName, memst.ToArray)
            Else
                If Encryption.SaveFile(fileName, "KRAMERRCCFG", memst) = False Then
                    Throw New Exception("Error creating file")
                End If
            End If

            sw.Close()

        Catch ex As Exception
            KMain.ErrorDialog.ShowDialog("Error saving configuration file (" & fileName & "):" & vbCrLf & ex.Message, True)
        Finally
            ' Runs on both paths; closing the writer also closes the memory stream under it.
            If sw IsNot Nothing Then sw.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Returns True on success. Returns False for a missing name or a file that does not exist,
    ''' leaving config untouched, or after any read or parse error, in which case config is replaced
    ''' by a new empty Configuration.
    ''' </summary>
    Overloads Shared Function Load(ByRef config As Configuration, ByVal fileName As String) As Boolean

        'create xml serializer object
        Dim extraTypes(29) As System.Type

        extraTypes(0) = GetType(StartupTrigger)
        extraTypes(1) = GetType(ScheduleTrigger)
        extraTypes(2) = GetType(InactivityTrigger)
        extraTypes(3) = GetType(ButtonTrigger)
        extraTypes(4) = GetType(KnobTrigger)
        extraTypes(5) = GetType(BasicTrigger)
        extraTypes(6) = GetType(BasicAction)
        extraTypes(7) = GetType(PanelAction)
        extraTypes(8) = GetType(SwitcherAction)
        extraTypes(9) = GetType(PowerAmpAction)
        extraTypes(10) = GetType(PortAction)
        extraTypes(11) = GetType(ButtonAction)
        extraTypes(12) = GetType(KnobAction)
        extraTypes(13) = GetType(LabelAction)
        extraTypes(14) = GetType(MonitorEventsTrigger)
        extraTypes(15) = GetType(ScheduleTask)
        extraTypes(16) = GetType(TimerTrigger)
        extraTypes(17) = GetType(TimerAction)
        extraTypes(18) = GetType(TableAction)
        extraTypes(19) = GetType(LedAction)
        extraTypes(20) = GetType(ADIOTrigger)
        extraTypes(21) = GetType(VirtualDeviceController)
        extraTypes(22) = GetType(DelayAction)
        extraTypes(23) = GetType(Command)
        extraTypes(24) = GetType(KeypadAction)
        extraTypes(25) = GetType(QueryAction)
        extraTypes(26) = GetType(QueryTrigger)
        extraTypes(27) = GetType(ActionGroupTrigger)
        extraTypes(28) = GetType(ActionGroupAction)
        extraTypes(29) = GetType(SiteCtrlMsgAction)
        Dim serializer As XmlSerializer = New XmlSerializer(GetType(Configuration), extraTypes)
        ' Unknown elements are ignored and unknown attributes are recorded, so files with extra
        ' content still load instead of failing.
        AddHandler serializer.UnknownNode, New XmlNodeEventHandler(AddressOf serializer_UnknownNode)
        AddHandler serializer.UnknownAttribute, New XmlAttributeEventHandler(AddressOf serializer_UnknownAttribute)
        ' The buffer is shared, so it is reset on each load before the handlers can append to it.
        sbSerializerMessage = New System.Text.StringBuilder
        If fileName Is Nothing Or fileName = "" Then Return False
        If IO.File.Exists(fileName) = False Then Return False

        Dim fs As FileStream = Nothing
        Try
            Dim memst As System.IO.MemoryStream = New System.IO.MemoryStream()
            ' First tries the same label Save uses. If that fails, it retries into a fresh stream
            ' with different arguments, so nothing left from the failed attempt is mixed in. If
            ' both fail, the file is rejected.
            If Encryption.LoadFile(fileName, "KRAMERRCCFG", memst, False) = False Then
                memst = New System.IO.MemoryStream()
                If Encryption.LoadFile(fileName, "", memst, True) = False Then

                    Throw New Exception("Invalid CFG file")
                End If
            End If
            config = serializer.Deserialize(memst)
            memst.Close()
            memst.Dispose()

        Catch ex As Exception
            config = New Configuration
            ' A file that disappears after the Exists check fails quietly. Other errors are shown
            ' along with the inner exception, which is where XmlSerializer puts the underlying
            ' parse error.
            If TypeOf (ex) Is System.IO.FileNotFoundException Then
            Else
                Dim sbError As System.Text.StringBuilder = New System.Text.StringBuilder
                sbError.AppendLine("Error loading configuration file (" & fileName & "):" & vbCrLf & ex.Message)
                If ex.InnerException IsNot Nothing Then
                    sbError.AppendLine(vbCrLf & "***" & vbCrLf & ex.InnerException.ToString)
                End If
                KMain.ErrorDialog.ShowDialog(sbError.ToString, True)
            End If
            Return False
        Finally
            If fs IsNot Nothing Then fs.Close()
        End Try

        If sbSerializerMessage.Length > 0 Then
        End If
        ' Success is reported even when unknown attributes were recorded.
        Return True
    End Function

    ''' <summary>
    ''' Does nothing, so unknown elements are skipped silently.
    ''' </summary>
    Private Shared Sub serializer_UnknownNode(ByVal sender As Object, ByVal e As System.Xml.Serialization.XmlNodeEventArgs)
    End Sub

    ''' <summary>
    ''' Adds one line per unknown attribute, with its name and value, to the shared buffer that Load
    ''' resets.
    ''' </summary>
    Private Shared Sub serializer_UnknownAttribute(ByVal sender As Object, ByVal e As System.Xml.Serialization.XmlAttributeEventArgs)
        Dim attr As XmlAttribute = e.Attr
        sbSerializerMessage.AppendLine("Unknown Attribute " & attr.Name & "='" & attr.Value & "'")
    End Sub

    ''' <summary>
    ''' Returns the builder rather than a string so callers can append more text. Only the version
    ''' line carries data.
    ''' </summary>
    Public Overloads Function ToPrinter() As StringBuilder
        Dim sb As New StringBuilder
        sb.AppendLine("Configuration")
        sb.AppendLine("Software Version: " & Me.softwareVersion)

        sb.AppendLine("Ports:")

        sb.AppendLine("Buttons / Macros:")

        Return sb
    End Function

    ''' <summary>
    ''' Shared by all Load calls and filled only by serializer_UnknownAttribute.
    ''' </summary>
    Private Shared sbSerializerMessage As System.Text.StringBuilder

End Class
