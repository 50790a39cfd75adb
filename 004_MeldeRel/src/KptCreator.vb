' Packs a list of files into a KPT package through the shared fields of kPacket.packetCreator. The
' constructor records each file's metadata in five parallel lists. CreateKPT copies those lists
' into packetCreator's arrays, then builds the XML and the zip, so that shared state is rewritten
' on every CreateKPT call.
Imports System.IO
Imports System.IO.File
Imports kPacket.packetCreator


Public Class KptCreator

    Private _files As New List(Of String)
    Private filesAdded As New List(Of String)
    Private xmlFilesName As New List(Of String)
    Private types As New List(Of String)
    Private filesCrc As New List(Of String)
    Private filesSize As New List(Of String)
    Private _model As String

    Public Sub New(ByVal files As List(Of String), ByVal model As String)
        _model = model
        _files = files
        For Each file As String In _files
            addFile(file)
        Next
    End Sub

    ''' <summary>
    ''' ReDim with bound Count - 1 sizes each array to exactly Count elements; with no files the
    ''' bound is -1, which gives empty arrays. The version is always "1".
    ''' </summary>
    Public Sub CreateKPT(ByVal filename As String)
        Dim i As Integer = filesAdded.Count
        ReDim kPacket.packetCreator.files(i - 1)
        ReDim kPacket.packetCreator.xmlfiles(i - 1)
        ReDim kPacket.packetCreator.types(i - 1)
        ReDim kPacket.packetCreator.crcs(i - 1)
        ReDim kPacket.packetCreator.sizes(i - 1)

        kPacket.packetCreator.fileName = filename
        kPacket.packetCreator.modelName = _model
        kPacket.packetCreator.version = "1"
        For j = 0 To i - 1
            kPacket.packetCreator.files(j) = filesAdded(j)
            kPacket.packetCreator.xmlfiles(j) = xmlFilesName(j)
            kPacket.packetCreator.types(j) = types(j)
            kPacket.packetCreator.crcs(j) = filesCrc(j)
            kPacket.packetCreator.sizes(j) = filesSize(j)
        Next
        CreateXml()
        createZipFile()
    End Sub

    ''' <summary>
    ''' Appends to all five lists together, which keeps them aligned by index. The stored name is
    ''' the text after the last backslash, so "C:\w\a.ini" gives "a.ini". The type is always
    ''' UNKNOWN.
    ''' </summary>
    Public Sub addFile(ByVal file As String)
        Dim xmlFileName As String = file.Substring((file.LastIndexOf("\") + 1))
        Dim type As String = "UNKNOWN"
        Dim crc As String = ""
        Dim length As Long = 0
        crc = getFileCrc(file, length)
        filesSize.Add(length.ToString)
        filesCrc.Add(crc)
        filesAdded.Add(file)
        types.Add(type)
        xmlFilesName.Add(xmlFileName)
    End Sub

End Class
